namespace RenlaFen
{
    partial class ucGeneral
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ucGeneral));
            this.panel1 = new System.Windows.Forms.Panel();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.chBoxCartable = new System.Windows.Forms.CheckBox();
            this.chBoxPhonebook = new System.Windows.Forms.CheckBox();
            this.chBoxRecycle = new System.Windows.Forms.CheckBox();
            this.chBoxEncryption = new System.Windows.Forms.CheckBox();
            this.gBoxFileServer = new System.Windows.Forms.GroupBox();
            this.btnOpenPathFileServer = new System.Windows.Forms.Button();
            this.chBoxShowPassFileServer = new System.Windows.Forms.CheckBox();
            this.picBoxAuthenticateFileServer = new System.Windows.Forms.PictureBox();
            this.btnAuthenticateFileServer = new System.Windows.Forms.Button();
            this.Label30 = new System.Windows.Forms.Label();
            this.Label29 = new System.Windows.Forms.Label();
            this.txtBoxArchiveUsername = new System.Windows.Forms.TextBox();
            this.txtBoxArchiveFileServer = new System.Windows.Forms.TextBox();
            this.txtBoxArchivePassword = new System.Windows.Forms.TextBox();
            this.Label27 = new System.Windows.Forms.Label();
            this.txtBoxArchivePath = new System.Windows.Forms.TextBox();
            this.Label24 = new System.Windows.Forms.Label();
            this.gBoxSqlServer = new System.Windows.Forms.GroupBox();
            this.Label26 = new System.Windows.Forms.Label();
            this.txtBoxSQLServerName = new System.Windows.Forms.TextBox();
            this.gBoxTelsaServer = new System.Windows.Forms.GroupBox();
            this.chBoxShowPassTelsaServer = new System.Windows.Forms.CheckBox();
            this.picBoxAuthenticateTelsaServer = new System.Windows.Forms.PictureBox();
            this.btnAuthenticateTelsaServer = new System.Windows.Forms.Button();
            this.label1 = new System.Windows.Forms.Label();
            this.Label33 = new System.Windows.Forms.Label();
            this.Label32 = new System.Windows.Forms.Label();
            this.txtBoxTelsaServerServiceMachineName = new System.Windows.Forms.TextBox();
            this.txtBoxTelsaServerServiceMachinePassword = new System.Windows.Forms.TextBox();
            this.txtBoxTelsaServerServiceMachineUsername = new System.Windows.Forms.TextBox();
            this.btnSave = new System.Windows.Forms.Button();
            this.imageList2 = new System.Windows.Forms.ImageList(this.components);
            this.imageList1 = new System.Windows.Forms.ImageList(this.components);
            this.chBoxIVRServer = new System.Windows.Forms.CheckBox();
            this.panel1.SuspendLayout();
            this.groupBox1.SuspendLayout();
            this.gBoxFileServer.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picBoxAuthenticateFileServer)).BeginInit();
            this.gBoxSqlServer.SuspendLayout();
            this.gBoxTelsaServer.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picBoxAuthenticateTelsaServer)).BeginInit();
            this.SuspendLayout();
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.groupBox1);
            this.panel1.Controls.Add(this.gBoxFileServer);
            this.panel1.Controls.Add(this.gBoxSqlServer);
            this.panel1.Controls.Add(this.gBoxTelsaServer);
            this.panel1.Controls.Add(this.btnSave);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(465, 480);
            this.panel1.TabIndex = 1;
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.chBoxIVRServer);
            this.groupBox1.Controls.Add(this.chBoxCartable);
            this.groupBox1.Controls.Add(this.chBoxPhonebook);
            this.groupBox1.Controls.Add(this.chBoxRecycle);
            this.groupBox1.Controls.Add(this.chBoxEncryption);
            this.groupBox1.Location = new System.Drawing.Point(11, 307);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(442, 88);
            this.groupBox1.TabIndex = 63;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "Process Manager";
            // 
            // chBoxCartable
            // 
            this.chBoxCartable.AutoSize = true;
            this.chBoxCartable.Location = new System.Drawing.Point(190, 42);
            this.chBoxCartable.Name = "chBoxCartable";
            this.chBoxCartable.Size = new System.Drawing.Size(121, 17);
            this.chBoxCartable.TabIndex = 3;
            this.chBoxCartable.Text = "TelsaOfflineCartable";
            this.chBoxCartable.UseVisualStyleBackColor = true;
            // 
            // chBoxPhonebook
            // 
            this.chBoxPhonebook.AutoSize = true;
            this.chBoxPhonebook.Location = new System.Drawing.Point(190, 20);
            this.chBoxPhonebook.Name = "chBoxPhonebook";
            this.chBoxPhonebook.Size = new System.Drawing.Size(137, 17);
            this.chBoxPhonebook.TabIndex = 2;
            this.chBoxPhonebook.Text = "BelteLix";
            this.chBoxPhonebook.UseVisualStyleBackColor = true;
            // 
            // chBoxRecycle
            // 
            this.chBoxRecycle.AutoSize = true;
            this.chBoxRecycle.Location = new System.Drawing.Point(20, 42);
            this.chBoxRecycle.Name = "chBoxRecycle";
            this.chBoxRecycle.Size = new System.Drawing.Size(91, 17);
            this.chBoxRecycle.TabIndex = 1;
            this.chBoxRecycle.Text = "ValvaFen";
            this.chBoxRecycle.UseVisualStyleBackColor = true;
            // 
            // chBoxEncryption
            // 
            this.chBoxEncryption.AutoSize = true;
            this.chBoxEncryption.Location = new System.Drawing.Point(20, 20);
            this.chBoxEncryption.Name = "chBoxEncryption";
            this.chBoxEncryption.Size = new System.Drawing.Size(102, 17);
            this.chBoxEncryption.TabIndex = 0;
            this.chBoxEncryption.Text = "QuateDor";
            this.chBoxEncryption.UseVisualStyleBackColor = true;
            // 
            // gBoxFileServer
            // 
            this.gBoxFileServer.Controls.Add(this.btnOpenPathFileServer);
            this.gBoxFileServer.Controls.Add(this.chBoxShowPassFileServer);
            this.gBoxFileServer.Controls.Add(this.picBoxAuthenticateFileServer);
            this.gBoxFileServer.Controls.Add(this.btnAuthenticateFileServer);
            this.gBoxFileServer.Controls.Add(this.Label30);
            this.gBoxFileServer.Controls.Add(this.Label29);
            this.gBoxFileServer.Controls.Add(this.txtBoxArchiveUsername);
            this.gBoxFileServer.Controls.Add(this.txtBoxArchiveFileServer);
            this.gBoxFileServer.Controls.Add(this.txtBoxArchivePassword);
            this.gBoxFileServer.Controls.Add(this.Label27);
            this.gBoxFileServer.Controls.Add(this.txtBoxArchivePath);
            this.gBoxFileServer.Controls.Add(this.Label24);
            this.gBoxFileServer.Location = new System.Drawing.Point(11, 117);
            this.gBoxFileServer.Name = "gBoxFileServer";
            this.gBoxFileServer.Size = new System.Drawing.Size(442, 122);
            this.gBoxFileServer.TabIndex = 62;
            this.gBoxFileServer.TabStop = false;
            this.gBoxFileServer.Text = "FileServer";
            // 
            // btnOpenPathFileServer
            // 
            this.btnOpenPathFileServer.Location = new System.Drawing.Point(339, 81);
            this.btnOpenPathFileServer.Name = "btnOpenPathFileServer";
            this.btnOpenPathFileServer.Size = new System.Drawing.Size(75, 23);
            this.btnOpenPathFileServer.TabIndex = 70;
            this.btnOpenPathFileServer.Text = "Open Path";
            this.btnOpenPathFileServer.UseVisualStyleBackColor = true;
            this.btnOpenPathFileServer.Click += new System.EventHandler(this.btnOpenPathFileServer_Click);
            // 
            // chBoxShowPassFileServer
            // 
            this.chBoxShowPassFileServer.AutoSize = true;
            this.chBoxShowPassFileServer.Font = new System.Drawing.Font("Microsoft Sans Serif", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.chBoxShowPassFileServer.Location = new System.Drawing.Point(339, 64);
            this.chBoxShowPassFileServer.Name = "chBoxShowPassFileServer";
            this.chBoxShowPassFileServer.Size = new System.Drawing.Size(92, 16);
            this.chBoxShowPassFileServer.TabIndex = 64;
            this.chBoxShowPassFileServer.Text = "Show Password";
            this.chBoxShowPassFileServer.UseVisualStyleBackColor = true;
            this.chBoxShowPassFileServer.Visible = false;
            this.chBoxShowPassFileServer.CheckedChanged += new System.EventHandler(this.chBoxShowPassFileServer_CheckedChanged);
            // 
            // picBoxAuthenticateFileServer
            // 
            this.picBoxAuthenticateFileServer.Location = new System.Drawing.Point(415, 20);
            this.picBoxAuthenticateFileServer.Name = "picBoxAuthenticateFileServer";
            this.picBoxAuthenticateFileServer.Size = new System.Drawing.Size(16, 16);
            this.picBoxAuthenticateFileServer.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
            this.picBoxAuthenticateFileServer.TabIndex = 61;
            this.picBoxAuthenticateFileServer.TabStop = false;
            // 
            // btnAuthenticateFileServer
            // 
            this.btnAuthenticateFileServer.Location = new System.Drawing.Point(339, 18);
            this.btnAuthenticateFileServer.Name = "btnAuthenticateFileServer";
            this.btnAuthenticateFileServer.Size = new System.Drawing.Size(75, 23);
            this.btnAuthenticateFileServer.TabIndex = 60;
            this.btnAuthenticateFileServer.Text = "Authenticate";
            this.btnAuthenticateFileServer.UseVisualStyleBackColor = true;
            this.btnAuthenticateFileServer.Click += new System.EventHandler(this.btnAutenticateFileServer_Click);
            // 
            // Label30
            // 
            this.Label30.AutoSize = true;
            this.Label30.Location = new System.Drawing.Point(17, 22);
            this.Label30.Name = "Label30";
            this.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.Label30.Size = new System.Drawing.Size(91, 13);
            this.Label30.TabIndex = 48;
            this.Label30.Text = "File Server Name:";
            // 
            // Label29
            // 
            this.Label29.AutoSize = true;
            this.Label29.Location = new System.Drawing.Point(17, 43);
            this.Label29.Name = "Label29";
            this.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.Label29.Size = new System.Drawing.Size(111, 13);
            this.Label29.TabIndex = 39;
            this.Label29.Text = "File Server Username:";
            // 
            // txtBoxArchiveUsername
            // 
            this.txtBoxArchiveUsername.Location = new System.Drawing.Point(155, 40);
            this.txtBoxArchiveUsername.Name = "txtBoxArchiveUsername";
            this.txtBoxArchiveUsername.Size = new System.Drawing.Size(178, 20);
            this.txtBoxArchiveUsername.TabIndex = 45;
            // 
            // txtBoxArchiveFileServer
            // 
            this.txtBoxArchiveFileServer.Location = new System.Drawing.Point(155, 19);
            this.txtBoxArchiveFileServer.Name = "txtBoxArchiveFileServer";
            this.txtBoxArchiveFileServer.Size = new System.Drawing.Size(178, 20);
            this.txtBoxArchiveFileServer.TabIndex = 49;
            // 
            // txtBoxArchivePassword
            // 
            this.txtBoxArchivePassword.Location = new System.Drawing.Point(155, 61);
            this.txtBoxArchivePassword.Name = "txtBoxArchivePassword";
            this.txtBoxArchivePassword.Size = new System.Drawing.Size(178, 20);
            this.txtBoxArchivePassword.TabIndex = 43;
            this.txtBoxArchivePassword.UseSystemPasswordChar = true;
            // 
            // Label27
            // 
            this.Label27.AutoSize = true;
            this.Label27.Location = new System.Drawing.Point(17, 64);
            this.Label27.Name = "Label27";
            this.Label27.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.Label27.Size = new System.Drawing.Size(109, 13);
            this.Label27.TabIndex = 40;
            this.Label27.Text = "File Server Password:";
            // 
            // txtBoxArchivePath
            // 
            this.txtBoxArchivePath.Location = new System.Drawing.Point(155, 82);
            this.txtBoxArchivePath.Name = "txtBoxArchivePath";
            this.txtBoxArchivePath.Size = new System.Drawing.Size(178, 20);
            this.txtBoxArchivePath.TabIndex = 42;
            // 
            // Label24
            // 
            this.Label24.AutoSize = true;
            this.Label24.Location = new System.Drawing.Point(17, 85);
            this.Label24.Name = "Label24";
            this.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.Label24.Size = new System.Drawing.Size(85, 13);
            this.Label24.TabIndex = 36;
            this.Label24.Text = "File Server Path:";
            // 
            // gBoxSqlServer
            // 
            this.gBoxSqlServer.Controls.Add(this.Label26);
            this.gBoxSqlServer.Controls.Add(this.txtBoxSQLServerName);
            this.gBoxSqlServer.Location = new System.Drawing.Point(11, 249);
            this.gBoxSqlServer.Name = "gBoxSqlServer";
            this.gBoxSqlServer.Size = new System.Drawing.Size(442, 48);
            this.gBoxSqlServer.TabIndex = 61;
            this.gBoxSqlServer.TabStop = false;
            this.gBoxSqlServer.Text = "SQLServer";
            // 
            // Label26
            // 
            this.Label26.AutoSize = true;
            this.Label26.Location = new System.Drawing.Point(19, 18);
            this.Label26.Name = "Label26";
            this.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.Label26.Size = new System.Drawing.Size(59, 13);
            this.Label26.TabIndex = 37;
            this.Label26.Text = "Sql Server:";
            // 
            // txtBoxSQLServerName
            // 
            this.txtBoxSQLServerName.Location = new System.Drawing.Point(157, 15);
            this.txtBoxSQLServerName.Name = "txtBoxSQLServerName";
            this.txtBoxSQLServerName.ReadOnly = true;
            this.txtBoxSQLServerName.Size = new System.Drawing.Size(178, 20);
            this.txtBoxSQLServerName.TabIndex = 47;
            // 
            // gBoxTelsaServer
            // 
            this.gBoxTelsaServer.Controls.Add(this.chBoxShowPassTelsaServer);
            this.gBoxTelsaServer.Controls.Add(this.picBoxAuthenticateTelsaServer);
            this.gBoxTelsaServer.Controls.Add(this.btnAuthenticateTelsaServer);
            this.gBoxTelsaServer.Controls.Add(this.label1);
            this.gBoxTelsaServer.Controls.Add(this.Label33);
            this.gBoxTelsaServer.Controls.Add(this.Label32);
            this.gBoxTelsaServer.Controls.Add(this.txtBoxTelsaServerServiceMachineName);
            this.gBoxTelsaServer.Controls.Add(this.txtBoxTelsaServerServiceMachinePassword);
            this.gBoxTelsaServer.Controls.Add(this.txtBoxTelsaServerServiceMachineUsername);
            this.gBoxTelsaServer.Location = new System.Drawing.Point(11, 2);
            this.gBoxTelsaServer.Name = "gBoxTelsaServer";
            this.gBoxTelsaServer.Size = new System.Drawing.Size(442, 105);
            this.gBoxTelsaServer.TabIndex = 60;
            this.gBoxTelsaServer.TabStop = false;
            this.gBoxTelsaServer.Text = "TelsaServer";
            // 
            // chBoxShowPassTelsaServer
            // 
            this.chBoxShowPassTelsaServer.AutoSize = true;
            this.chBoxShowPassTelsaServer.Font = new System.Drawing.Font("Microsoft Sans Serif", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.chBoxShowPassTelsaServer.Location = new System.Drawing.Point(339, 66);
            this.chBoxShowPassTelsaServer.Name = "chBoxShowPassTelsaServer";
            this.chBoxShowPassTelsaServer.Size = new System.Drawing.Size(92, 16);
            this.chBoxShowPassTelsaServer.TabIndex = 62;
            this.chBoxShowPassTelsaServer.Text = "Show Password";
            this.chBoxShowPassTelsaServer.UseVisualStyleBackColor = true;
            this.chBoxShowPassTelsaServer.Visible = false;
            this.chBoxShowPassTelsaServer.CheckedChanged += new System.EventHandler(this.chBoxShowPassTelsaServer_CheckedChanged);
            // 
            // picBoxAuthenticateTelsaServer
            // 
            this.picBoxAuthenticateTelsaServer.Location = new System.Drawing.Point(415, 25);
            this.picBoxAuthenticateTelsaServer.Name = "picBoxAuthenticateTelsaServer";
            this.picBoxAuthenticateTelsaServer.Size = new System.Drawing.Size(16, 16);
            this.picBoxAuthenticateTelsaServer.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
            this.picBoxAuthenticateTelsaServer.TabIndex = 63;
            this.picBoxAuthenticateTelsaServer.TabStop = false;
            // 
            // btnAuthenticateTelsaServer
            // 
            this.btnAuthenticateTelsaServer.Location = new System.Drawing.Point(339, 20);
            this.btnAuthenticateTelsaServer.Name = "btnAuthenticateTelsaServer";
            this.btnAuthenticateTelsaServer.Size = new System.Drawing.Size(75, 23);
            this.btnAuthenticateTelsaServer.TabIndex = 59;
            this.btnAuthenticateTelsaServer.Text = "Authenticate";
            this.btnAuthenticateTelsaServer.UseVisualStyleBackColor = true;
            this.btnAuthenticateTelsaServer.Click += new System.EventHandler(this.btnAutenticateTelsaServer_Click);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(17, 25);
            this.label1.Name = "label1";
            this.label1.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.label1.Size = new System.Drawing.Size(84, 13);
            this.label1.TabIndex = 57;
            this.label1.Text = "TelsaServer PC:";
            // 
            // Label33
            // 
            this.Label33.AutoSize = true;
            this.Label33.Location = new System.Drawing.Point(17, 46);
            this.Label33.Name = "Label33";
            this.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.Label33.Size = new System.Drawing.Size(135, 13);
            this.Label33.TabIndex = 52;
            this.Label33.Text = "TelsaServer PC Username:";
            // 
            // Label32
            // 
            this.Label32.AutoSize = true;
            this.Label32.Location = new System.Drawing.Point(17, 67);
            this.Label32.Name = "Label32";
            this.Label32.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.Label32.Size = new System.Drawing.Size(133, 13);
            this.Label32.TabIndex = 53;
            this.Label32.Text = "TelsaServer PC Password:";
            // 
            // txtBoxTelsaServerServiceMachineName
            // 
            this.txtBoxTelsaServerServiceMachineName.Location = new System.Drawing.Point(155, 22);
            this.txtBoxTelsaServerServiceMachineName.Name = "txtBoxTelsaServerServiceMachineName";
            this.txtBoxTelsaServerServiceMachineName.Size = new System.Drawing.Size(178, 20);
            this.txtBoxTelsaServerServiceMachineName.TabIndex = 58;
            this.txtBoxTelsaServerServiceMachineName.TextChanged += new System.EventHandler(this.txtBoxTelsaServerServiceMachineName_TextChanged);
            // 
            // txtBoxTelsaServerServiceMachinePassword
            // 
            this.txtBoxTelsaServerServiceMachinePassword.Location = new System.Drawing.Point(155, 64);
            this.txtBoxTelsaServerServiceMachinePassword.Name = "txtBoxTelsaServerServiceMachinePassword";
            this.txtBoxTelsaServerServiceMachinePassword.Size = new System.Drawing.Size(178, 20);
            this.txtBoxTelsaServerServiceMachinePassword.TabIndex = 54;
            this.txtBoxTelsaServerServiceMachinePassword.UseSystemPasswordChar = true;
            // 
            // txtBoxTelsaServerServiceMachineUsername
            // 
            this.txtBoxTelsaServerServiceMachineUsername.Location = new System.Drawing.Point(155, 43);
            this.txtBoxTelsaServerServiceMachineUsername.Name = "txtBoxTelsaServerServiceMachineUsername";
            this.txtBoxTelsaServerServiceMachineUsername.Size = new System.Drawing.Size(178, 20);
            this.txtBoxTelsaServerServiceMachineUsername.TabIndex = 55;
            // 
            // btnSave
            // 
            this.btnSave.Location = new System.Drawing.Point(194, 421);
            this.btnSave.Name = "btnSave";
            this.btnSave.Size = new System.Drawing.Size(75, 23);
            this.btnSave.TabIndex = 59;
            this.btnSave.Text = "Save";
            this.btnSave.UseVisualStyleBackColor = true;
            this.btnSave.Click += new System.EventHandler(this.btnSave_Click);
            // 
            // imageList2
            // 
            this.imageList2.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imageList2.ImageStream")));
            this.imageList2.TransparentColor = System.Drawing.Color.Transparent;
            this.imageList2.Images.SetKeyName(0, "Wmploc 015.ico");
            // 
            // imageList1
            // 
            this.imageList1.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imageList1.ImageStream")));
            this.imageList1.TransparentColor = System.Drawing.Color.Transparent;
            this.imageList1.Images.SetKeyName(0, "admiration.bmp");
            this.imageList1.Images.SetKeyName(1, "Cancle.bmp");
            this.imageList1.Images.SetKeyName(2, "Ok-Green.bmp");
            // 
            // chBoxIVRServer
            // 
            this.chBoxIVRServer.AutoSize = true;
            this.chBoxIVRServer.Location = new System.Drawing.Point(20, 64);
            this.chBoxIVRServer.Name = "chBoxIVRServer";
            this.chBoxIVRServer.Size = new System.Drawing.Size(101, 17);
            this.chBoxIVRServer.TabIndex = 4;
            this.chBoxIVRServer.Text = "AlbeRex";
            this.chBoxIVRServer.UseVisualStyleBackColor = true;
            // 
            // ucGeneral
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.panel1);
            this.Name = "ucGeneral";
            this.Size = new System.Drawing.Size(465, 480);
            this.Load += new System.EventHandler(this.ucGeneral_Load);
            this.panel1.ResumeLayout(false);
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.gBoxFileServer.ResumeLayout(false);
            this.gBoxFileServer.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picBoxAuthenticateFileServer)).EndInit();
            this.gBoxSqlServer.ResumeLayout(false);
            this.gBoxSqlServer.PerformLayout();
            this.gBoxTelsaServer.ResumeLayout(false);
            this.gBoxTelsaServer.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picBoxAuthenticateTelsaServer)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Panel panel1;
        internal System.Windows.Forms.Label Label29;
        internal System.Windows.Forms.Label Label27;
        internal System.Windows.Forms.Label Label26;
        internal System.Windows.Forms.TextBox txtBoxTelsaServerServiceMachineUsername;
        internal System.Windows.Forms.TextBox txtBoxTelsaServerServiceMachinePassword;
        internal System.Windows.Forms.Label Label24;
        internal System.Windows.Forms.Label Label32;
        internal System.Windows.Forms.TextBox txtBoxArchivePath;
        internal System.Windows.Forms.Label Label33;
        internal System.Windows.Forms.TextBox txtBoxArchivePassword;
        internal System.Windows.Forms.TextBox txtBoxArchiveUsername;
        internal System.Windows.Forms.TextBox txtBoxSQLServerName;
        private System.Windows.Forms.Button btnSave;
        private System.Windows.Forms.GroupBox gBoxFileServer;
        private System.Windows.Forms.GroupBox gBoxSqlServer;
        private System.Windows.Forms.GroupBox gBoxTelsaServer;
        private System.Windows.Forms.PictureBox picBoxAuthenticateFileServer;
        private System.Windows.Forms.Button btnAuthenticateFileServer;
        private System.Windows.Forms.PictureBox picBoxAuthenticateTelsaServer;
        private System.Windows.Forms.Button btnAuthenticateTelsaServer;
        private System.Windows.Forms.ImageList imageList1;
        private System.Windows.Forms.CheckBox chBoxShowPassFileServer;
        private System.Windows.Forms.CheckBox chBoxShowPassTelsaServer;
        internal System.Windows.Forms.Label Label30;
        internal System.Windows.Forms.TextBox txtBoxArchiveFileServer;
        internal System.Windows.Forms.Label label1;
        internal System.Windows.Forms.TextBox txtBoxTelsaServerServiceMachineName;
        private System.Windows.Forms.ImageList imageList2;
        private System.Windows.Forms.Button btnOpenPathFileServer;
        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.CheckBox chBoxCartable;
        private System.Windows.Forms.CheckBox chBoxPhonebook;
        private System.Windows.Forms.CheckBox chBoxRecycle;
        private System.Windows.Forms.CheckBox chBoxEncryption;
        private System.Windows.Forms.CheckBox chBoxIVRServer;
    }
}
