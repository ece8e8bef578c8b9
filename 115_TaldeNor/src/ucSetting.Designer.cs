namespace TaldeNor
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
            this.imageList1 = new System.Windows.Forms.ImageList(this.components);
            this.tcRecorderServer = new System.Windows.Forms.TabControl();
            this.tabPage1 = new System.Windows.Forms.TabPage();
            this.tcRecorderServer.SuspendLayout();
            this.SuspendLayout();
            // 
            // imageList1
            // 
            this.imageList1.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imageList1.ImageStream")));
            this.imageList1.TransparentColor = System.Drawing.Color.Transparent;
            this.imageList1.Images.SetKeyName(0, "Add.ico");
            this.imageList1.Images.SetKeyName(1, "NotActive.ico");
            this.imageList1.Images.SetKeyName(2, "Active.ico");
            // 
            // tcRecorderServer
            // 
            this.tcRecorderServer.Controls.Add(this.tabPage1);
            this.tcRecorderServer.ImageList = this.imageList1;
            this.tcRecorderServer.Location = new System.Drawing.Point(3, 3);
            this.tcRecorderServer.Name = "tcRecorderServer";
            this.tcRecorderServer.SelectedIndex = 0;
            this.tcRecorderServer.Size = new System.Drawing.Size(514, 532);
            this.tcRecorderServer.TabIndex = 1;
            this.tcRecorderServer.Click += new System.EventHandler(this.tcRecorderServer_Click);
            // 
            // tabPage1
            // 
            this.tabPage1.ImageKey = "Add.ico";
            this.tabPage1.Location = new System.Drawing.Point(4, 23);
            this.tabPage1.Name = "tabPage1";
            this.tabPage1.Padding = new System.Windows.Forms.Padding(3);
            this.tabPage1.Size = new System.Drawing.Size(506, 505);
            this.tabPage1.TabIndex = 0;
            this.tabPage1.UseVisualStyleBackColor = true;
            // 
            // ucSetting
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.tcRecorderServer);
            this.Name = "ucSetting";
            this.Size = new System.Drawing.Size(520, 551);
            this.Load += new System.EventHandler(this.ucSetting_Load);
            this.tcRecorderServer.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion
        private System.Windows.Forms.ImageList imageList1;
        private System.Windows.Forms.TabControl tcRecorderServer;
        private System.Windows.Forms.TabPage tabPage1;
    }
}
