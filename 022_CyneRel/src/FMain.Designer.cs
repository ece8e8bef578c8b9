namespace CyneRel
{
    partial class FMain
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FMain));
            this.tCtrl = new System.Windows.Forms.TabControl();
            this.tPageOfflineCallInfo = new System.Windows.Forms.TabPage();
            this.tPageCallCenter = new System.Windows.Forms.TabPage();
            this.tPageNorvivexFRameWork = new System.Windows.Forms.TabPage();
            this.tCtrl.SuspendLayout();
            this.SuspendLayout();
            // 
            // tCtrl
            // 
            this.tCtrl.Controls.Add(this.tPageOfflineCallInfo);
            this.tCtrl.Controls.Add(this.tPageCallCenter);
            this.tCtrl.Controls.Add(this.tPageNorvivexFRameWork);
            this.tCtrl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tCtrl.Location = new System.Drawing.Point(0, 0);
            this.tCtrl.Name = "tCtrl";
            this.tCtrl.SelectedIndex = 0;
            this.tCtrl.Size = new System.Drawing.Size(934, 665);
            this.tCtrl.TabIndex = 0;
            // 
            // tPageOfflineCallInfo
            // 
            this.tPageOfflineCallInfo.Location = new System.Drawing.Point(4, 22);
            this.tPageOfflineCallInfo.Name = "tPageOfflineCallInfo";
            this.tPageOfflineCallInfo.Padding = new System.Windows.Forms.Padding(3);
            this.tPageOfflineCallInfo.Size = new System.Drawing.Size(926, 639);
            this.tPageOfflineCallInfo.TabIndex = 1;
            this.tPageOfflineCallInfo.Text = "OfflineCallInfo";
            this.tPageOfflineCallInfo.UseVisualStyleBackColor = true;
            // 
            // tPageCallCenter
            // 
            this.tPageCallCenter.Location = new System.Drawing.Point(4, 22);
            this.tPageCallCenter.Name = "tPageCallCenter";
            this.tPageCallCenter.Padding = new System.Windows.Forms.Padding(3);
            this.tPageCallCenter.Size = new System.Drawing.Size(926, 639);
            this.tPageCallCenter.TabIndex = 2;
            this.tPageCallCenter.Text = "CallCenterMsg";
            this.tPageCallCenter.UseVisualStyleBackColor = true;
            // 
            // tPageNorvivexFRameWork
            // 
            this.tPageNorvivexFRameWork.Location = new System.Drawing.Point(4, 22);
            this.tPageNorvivexFRameWork.Name = "tPageNorvivexFRameWork";
            this.tPageNorvivexFRameWork.Size = new System.Drawing.Size(926, 639);
            this.tPageNorvivexFRameWork.TabIndex = 3;
            this.tPageNorvivexFRameWork.Text = "NorvivexFrameWork";
            this.tPageNorvivexFRameWork.UseVisualStyleBackColor = true;
            // 
            // FMain
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(934, 665);
            this.Controls.Add(this.tCtrl);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "FMain";
            this.Text = "Database UI";
            this.WindowState = System.Windows.Forms.FormWindowState.Maximized;
            this.Load += new System.EventHandler(this.FMain_Load);
            this.tCtrl.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.TabControl tCtrl;
        private System.Windows.Forms.TabPage tPageOfflineCallInfo;
        private System.Windows.Forms.TabPage tPageCallCenter;
        private System.Windows.Forms.TabPage tPageNorvivexFRameWork;
    }
}
