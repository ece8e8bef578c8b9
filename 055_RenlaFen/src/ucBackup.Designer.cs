namespace RenlaFen
{
    partial class ucBackup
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ucBackup));
            this.chBoxBackupPathEnable = new System.Windows.Forms.CheckBox();
            this.picBoxAuthenticateBackupServer = new System.Windows.Forms.PictureBox();
            this.btnAuthenticateBackupServer = new System.Windows.Forms.Button();
            this.label2 = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.txtBoxBackupUsername = new System.Windows.Forms.TextBox();
            this.txtBoxBackupServer = new System.Windows.Forms.TextBox();
            this.txtBoxBackupPassword = new System.Windows.Forms.TextBox();
            this.label4 = new System.Windows.Forms.Label();
            this.txtBoxBackupPath = new System.Windows.Forms.TextBox();
            this.label5 = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.cmbBoxStatus = new System.Windows.Forms.ComboBox();
            this.imageList1 = new System.Windows.Forms.ImageList(this.components);
            this.btnOpenPath = new System.Windows.Forms.Button();
            ((System.ComponentModel.ISupportInitialize)(this.picBoxAuthenticateBackupServer)).BeginInit();
            this.SuspendLayout();
            // 
            // chBoxBackupPathEnable
            // 
            this.chBoxBackupPathEnable.AutoSize = true;
            this.chBoxBackupPathEnable.Location = new System.Drawing.Point(6, 94);
            this.chBoxBackupPathEnable.Name = "chBoxBackupPathEnable";
            this.chBoxBackupPathEnable.Size = new System.Drawing.Size(15, 14);
            this.chBoxBackupPathEnable.TabIndex = 85;
            this.chBoxBackupPathEnable.UseVisualStyleBackColor = true;
            this.chBoxBackupPathEnable.CheckedChanged += new System.EventHandler(this.chBoxBackupPathEnable_CheckedChanged);
            // 
            // picBoxAuthenticateBackupServer
            // 
            this.picBoxAuthenticateBackupServer.Location = new System.Drawing.Point(401, 7);
            this.picBoxAuthenticateBackupServer.Name = "picBoxAuthenticateBackupServer";
            this.picBoxAuthenticateBackupServer.Size = new System.Drawing.Size(16, 16);
            this.picBoxAuthenticateBackupServer.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
            this.picBoxAuthenticateBackupServer.TabIndex = 83;
            this.picBoxAuthenticateBackupServer.TabStop = false;
            // 
            // btnAuthenticateBackupServer
            // 
            this.btnAuthenticateBackupServer.Location = new System.Drawing.Point(325, 3);
            this.btnAuthenticateBackupServer.Name = "btnAuthenticateBackupServer";
            this.btnAuthenticateBackupServer.Size = new System.Drawing.Size(75, 23);
            this.btnAuthenticateBackupServer.TabIndex = 82;
            this.btnAuthenticateBackupServer.Text = "Authenticate";
            this.btnAuthenticateBackupServer.UseVisualStyleBackColor = true;
            this.btnAuthenticateBackupServer.Click += new System.EventHandler(this.btnAuthenticateBackupServer_Click);
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(3, 31);
            this.label2.Name = "label2";
            this.label2.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.label2.Size = new System.Drawing.Size(112, 13);
            this.label2.TabIndex = 80;
            this.label2.Text = "Backup Server Name:";
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(3, 52);
            this.label3.Name = "label3";
            this.label3.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.label3.Size = new System.Drawing.Size(132, 13);
            this.label3.TabIndex = 75;
            this.label3.Text = "Backup Server Username:";
            // 
            // txtBoxBackupUsername
            // 
            this.txtBoxBackupUsername.Location = new System.Drawing.Point(141, 49);
            this.txtBoxBackupUsername.Name = "txtBoxBackupUsername";
            this.txtBoxBackupUsername.Size = new System.Drawing.Size(178, 20);
            this.txtBoxBackupUsername.TabIndex = 79;
            // 
            // txtBoxBackupServer
            // 
            this.txtBoxBackupServer.Location = new System.Drawing.Point(141, 28);
            this.txtBoxBackupServer.Name = "txtBoxBackupServer";
            this.txtBoxBackupServer.Size = new System.Drawing.Size(178, 20);
            this.txtBoxBackupServer.TabIndex = 81;
            this.txtBoxBackupServer.TextChanged += new System.EventHandler(this.txtBoxBackupServer_TextChanged);
            // 
            // txtBoxBackupPassword
            // 
            this.txtBoxBackupPassword.Location = new System.Drawing.Point(141, 70);
            this.txtBoxBackupPassword.Name = "txtBoxBackupPassword";
            this.txtBoxBackupPassword.Size = new System.Drawing.Size(178, 20);
            this.txtBoxBackupPassword.TabIndex = 78;
            this.txtBoxBackupPassword.UseSystemPasswordChar = true;
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(3, 73);
            this.label4.Name = "label4";
            this.label4.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.label4.Size = new System.Drawing.Size(130, 13);
            this.label4.TabIndex = 76;
            this.label4.Text = "Backup Server Password:";
            // 
            // txtBoxBackupPath
            // 
            this.txtBoxBackupPath.Location = new System.Drawing.Point(141, 91);
            this.txtBoxBackupPath.Name = "txtBoxBackupPath";
            this.txtBoxBackupPath.Size = new System.Drawing.Size(178, 20);
            this.txtBoxBackupPath.TabIndex = 77;
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Location = new System.Drawing.Point(22, 94);
            this.label5.Name = "label5";
            this.label5.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.label5.Size = new System.Drawing.Size(72, 13);
            this.label5.TabIndex = 74;
            this.label5.Text = "Backup Path:";
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(3, 10);
            this.label1.Name = "label1";
            this.label1.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.label1.Size = new System.Drawing.Size(40, 13);
            this.label1.TabIndex = 86;
            this.label1.Text = "Status:";
            // 
            // cmbBoxStatus
            // 
            this.cmbBoxStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbBoxStatus.FormattingEnabled = true;
            this.cmbBoxStatus.Items.AddRange(new object[] {
            "NotActive",
            "Active",
            "Reserved"});
            this.cmbBoxStatus.Location = new System.Drawing.Point(141, 6);
            this.cmbBoxStatus.Name = "cmbBoxStatus";
            this.cmbBoxStatus.Size = new System.Drawing.Size(178, 21);
            this.cmbBoxStatus.TabIndex = 87;
            // 
            // imageList1
            // 
            this.imageList1.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imageList1.ImageStream")));
            this.imageList1.TransparentColor = System.Drawing.Color.Transparent;
            this.imageList1.Images.SetKeyName(0, "admiration.bmp");
            this.imageList1.Images.SetKeyName(1, "Cancle.bmp");
            this.imageList1.Images.SetKeyName(2, "Ok-Green.bmp");
            // 
            // btnOpenPath
            // 
            this.btnOpenPath.Location = new System.Drawing.Point(325, 89);
            this.btnOpenPath.Name = "btnOpenPath";
            this.btnOpenPath.Size = new System.Drawing.Size(75, 23);
            this.btnOpenPath.TabIndex = 88;
            this.btnOpenPath.Text = "Open Path";
            this.btnOpenPath.UseVisualStyleBackColor = true;
            this.btnOpenPath.Click += new System.EventHandler(this.btnOpenPath_Click);
            // 
            // ucBackup
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.btnOpenPath);
            this.Controls.Add(this.cmbBoxStatus);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.chBoxBackupPathEnable);
            this.Controls.Add(this.picBoxAuthenticateBackupServer);
            this.Controls.Add(this.btnAuthenticateBackupServer);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.label3);
            this.Controls.Add(this.txtBoxBackupUsername);
            this.Controls.Add(this.txtBoxBackupServer);
            this.Controls.Add(this.txtBoxBackupPassword);
            this.Controls.Add(this.label4);
            this.Controls.Add(this.txtBoxBackupPath);
            this.Controls.Add(this.label5);
            this.Name = "ucBackup";
            this.Size = new System.Drawing.Size(428, 120);
            ((System.ComponentModel.ISupportInitialize)(this.picBoxAuthenticateBackupServer)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.CheckBox chBoxBackupPathEnable;
        private System.Windows.Forms.PictureBox picBoxAuthenticateBackupServer;
        private System.Windows.Forms.Button btnAuthenticateBackupServer;
        internal System.Windows.Forms.Label label2;
        internal System.Windows.Forms.Label label3;
        internal System.Windows.Forms.TextBox txtBoxBackupUsername;
        internal System.Windows.Forms.TextBox txtBoxBackupServer;
        internal System.Windows.Forms.TextBox txtBoxBackupPassword;
        internal System.Windows.Forms.Label label4;
        internal System.Windows.Forms.TextBox txtBoxBackupPath;
        internal System.Windows.Forms.Label label5;
        internal System.Windows.Forms.Label label1;
        private System.Windows.Forms.ComboBox cmbBoxStatus;
        private System.Windows.Forms.ImageList imageList1;
        private System.Windows.Forms.Button btnOpenPath;
    }
}
