namespace RalmeTro
{
    partial class ucSetting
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ucSetting));
            this.tcTcp = new System.Windows.Forms.TabControl();
            this.tabPage3 = new System.Windows.Forms.TabPage();
            this.imageList1 = new System.Windows.Forms.ImageList(this.components);
            this.gBoxSerialPort = new System.Windows.Forms.GroupBox();
            this.tcSerialPort = new System.Windows.Forms.TabControl();
            this.tabPage1 = new System.Windows.Forms.TabPage();
            this.gBoxTcp = new System.Windows.Forms.GroupBox();
            this.btnSave = new System.Windows.Forms.Button();
            this.btnLoadFromFile = new System.Windows.Forms.Button();
            this.tcTcp.SuspendLayout();
            this.gBoxSerialPort.SuspendLayout();
            this.tcSerialPort.SuspendLayout();
            this.gBoxTcp.SuspendLayout();
            this.SuspendLayout();
            // 
            // tcTcp
            // 
            this.tcTcp.Controls.Add(this.tabPage3);
            this.tcTcp.ImageList = this.imageList1;
            this.tcTcp.Location = new System.Drawing.Point(6, 21);
            this.tcTcp.Name = "tcTcp";
            this.tcTcp.SelectedIndex = 0;
            this.tcTcp.Size = new System.Drawing.Size(236, 313);
            this.tcTcp.TabIndex = 1;
            this.tcTcp.Click += new System.EventHandler(this.tcTcp_Click);
            // 
            // tabPage3
            // 
            this.tabPage3.ImageKey = "Wmploc 015.ico";
            this.tabPage3.Location = new System.Drawing.Point(4, 23);
            this.tabPage3.Name = "tabPage3";
            this.tabPage3.Padding = new System.Windows.Forms.Padding(3);
            this.tabPage3.Size = new System.Drawing.Size(228, 286);
            this.tabPage3.TabIndex = 0;
            this.tabPage3.UseVisualStyleBackColor = true;
            // 
            // imageList1
            // 
            this.imageList1.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imageList1.ImageStream")));
            this.imageList1.TransparentColor = System.Drawing.Color.Transparent;
            this.imageList1.Images.SetKeyName(0, "Wmploc 015.ico");
            // 
            // gBoxSerialPort
            // 
            this.gBoxSerialPort.Controls.Add(this.tcSerialPort);
            this.gBoxSerialPort.Location = new System.Drawing.Point(10, 0);
            this.gBoxSerialPort.Name = "gBoxSerialPort";
            this.gBoxSerialPort.Size = new System.Drawing.Size(248, 340);
            this.gBoxSerialPort.TabIndex = 3;
            this.gBoxSerialPort.TabStop = false;
            this.gBoxSerialPort.Text = "Serial Port Setting";
            // 
            // tcSerialPort
            // 
            this.tcSerialPort.Controls.Add(this.tabPage1);
            this.tcSerialPort.ImageList = this.imageList1;
            this.tcSerialPort.Location = new System.Drawing.Point(6, 21);
            this.tcSerialPort.Name = "tcSerialPort";
            this.tcSerialPort.SelectedIndex = 0;
            this.tcSerialPort.Size = new System.Drawing.Size(236, 309);
            this.tcSerialPort.TabIndex = 0;
            this.tcSerialPort.Click += new System.EventHandler(this.tcSerialPort_Click);
            // 
            // tabPage1
            // 
            this.tabPage1.ImageKey = "Wmploc 015.ico";
            this.tabPage1.Location = new System.Drawing.Point(4, 23);
            this.tabPage1.Name = "tabPage1";
            this.tabPage1.Padding = new System.Windows.Forms.Padding(3);
            this.tabPage1.Size = new System.Drawing.Size(228, 282);
            this.tabPage1.TabIndex = 0;
            this.tabPage1.UseVisualStyleBackColor = true;
            // 
            // gBoxTcp
            // 
            this.gBoxTcp.Controls.Add(this.tcTcp);
            this.gBoxTcp.Location = new System.Drawing.Point(262, 0);
            this.gBoxTcp.Name = "gBoxTcp";
            this.gBoxTcp.Size = new System.Drawing.Size(248, 340);
            this.gBoxTcp.TabIndex = 4;
            this.gBoxTcp.TabStop = false;
            this.gBoxTcp.Text = "Tcp Setting";
            // 
            // btnSave
            // 
            this.btnSave.Location = new System.Drawing.Point(262, 346);
            this.btnSave.Name = "btnSave";
            this.btnSave.Size = new System.Drawing.Size(86, 23);
            this.btnSave.TabIndex = 5;
            this.btnSave.Text = "Save";
            this.btnSave.UseVisualStyleBackColor = true;
            this.btnSave.Click += new System.EventHandler(this.btnSave_Click);
            // 
            // btnLoadFromFile
            // 
            this.btnLoadFromFile.Location = new System.Drawing.Point(172, 346);
            this.btnLoadFromFile.Name = "btnLoadFromFile";
            this.btnLoadFromFile.Size = new System.Drawing.Size(86, 23);
            this.btnLoadFromFile.TabIndex = 6;
            this.btnLoadFromFile.Text = "Load from File";
            this.btnLoadFromFile.UseVisualStyleBackColor = true;
            this.btnLoadFromFile.Click += new System.EventHandler(this.btnLoadFromFile_Click);
            // 
            // ucSetting
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.btnLoadFromFile);
            this.Controls.Add(this.btnSave);
            this.Controls.Add(this.gBoxTcp);
            this.Controls.Add(this.gBoxSerialPort);
            this.Name = "ucSetting";
            this.Size = new System.Drawing.Size(520, 386);
            this.Load += new System.EventHandler(this.ucSetting_Load);
            this.tcTcp.ResumeLayout(false);
            this.gBoxSerialPort.ResumeLayout(false);
            this.tcSerialPort.ResumeLayout(false);
            this.gBoxTcp.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion
        private System.Windows.Forms.TabControl tcTcp;
        private System.Windows.Forms.TabPage tabPage3;
        private System.Windows.Forms.GroupBox gBoxSerialPort;
        private System.Windows.Forms.ImageList imageList1;
        private System.Windows.Forms.TabControl tcSerialPort;
        private System.Windows.Forms.TabPage tabPage1;
        private System.Windows.Forms.GroupBox gBoxTcp;
        private System.Windows.Forms.Button btnSave;
        private System.Windows.Forms.Button btnLoadFromFile;
    }
}
