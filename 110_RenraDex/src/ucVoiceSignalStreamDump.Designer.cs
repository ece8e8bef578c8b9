namespace RenraDex
{
    partial class ucVoiceSignalStreamDump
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ucVoiceSignalStreamDump));
            this.panel1 = new System.Windows.Forms.Panel();
            this.lblColumnIndex = new System.Windows.Forms.Label();
            this.btnClear = new System.Windows.Forms.Button();
            this.btnPlayPause = new System.Windows.Forms.Button();
            this.txtStreamText = new System.Windows.Forms.TextBox();
            this.imageList1 = new System.Windows.Forms.ImageList(this.components);
            this.panel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.lblColumnIndex);
            this.panel1.Controls.Add(this.btnClear);
            this.panel1.Controls.Add(this.btnPlayPause);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(635, 60);
            this.panel1.TabIndex = 22;
            // 
            // lblColumnIndex
            // 
            this.lblColumnIndex.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.lblColumnIndex.Location = new System.Drawing.Point(0, 47);
            this.lblColumnIndex.Name = "lblColumnIndex";
            this.lblColumnIndex.Size = new System.Drawing.Size(635, 23);
            this.lblColumnIndex.TabIndex = 25;
            this.lblColumnIndex.Text = "          00  01  02  03  04  05  06  07  08  09  0A  0B  0C  0D  0E  0F";
            // 
            // btnClear
            // 
            this.btnClear.Location = new System.Drawing.Point(5, 11);
            this.btnClear.Name = "btnClear";
            this.btnClear.Size = new System.Drawing.Size(75, 23);
            this.btnClear.TabIndex = 22;
            this.btnClear.Text = "Clear";
            this.btnClear.UseVisualStyleBackColor = true;
            this.btnClear.Click += new System.EventHandler(this.btnClear_Click);
            // 
            // btnPlayPause
            // 
            this.btnPlayPause.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.btnPlayPause.ImageIndex = 1;
            this.btnPlayPause.ImageList = this.imageList1;
            this.btnPlayPause.Location = new System.Drawing.Point(551, 11);
            this.btnPlayPause.Name = "btnPlayPause";
            this.btnPlayPause.Size = new System.Drawing.Size(75, 23);
            this.btnPlayPause.TabIndex = 21;
            this.btnPlayPause.UseVisualStyleBackColor = true;
            this.btnPlayPause.Visible = false;
            this.btnPlayPause.Click += new System.EventHandler(this.btnPlayPause_Click);
            // 
            // txtStreamText
            // 
            this.txtStreamText.Dock = System.Windows.Forms.DockStyle.Fill;
            this.txtStreamText.Location = new System.Drawing.Point(0, 60);
            this.txtStreamText.Multiline = true;
            this.txtStreamText.Name = "txtStreamText";
            this.txtStreamText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtStreamText.Size = new System.Drawing.Size(635, 228);
            this.txtStreamText.TabIndex = 23;
            // 
            // imageList1
            // 
            this.imageList1.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imageList1.ImageStream")));
            this.imageList1.TransparentColor = System.Drawing.Color.Transparent;
            this.imageList1.Images.SetKeyName(0, "play.png");
            this.imageList1.Images.SetKeyName(1, "pause.png");
            // 
            // ucVoiceSignalStreamDump
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.White;
            this.Controls.Add(this.txtStreamText);
            this.Controls.Add(this.panel1);
            this.Name = "ucVoiceSignalStreamDump";
            this.Size = new System.Drawing.Size(635, 288);
            this.Load += new System.EventHandler(this.VoiceSignalStreamDump_Load);
            this.panel1.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Button btnPlayPause;
        private System.Windows.Forms.TextBox txtStreamText;
        private System.Windows.Forms.Button btnClear;
        private System.Windows.Forms.Label lblColumnIndex;
        private System.Windows.Forms.ImageList imageList1;
    }


}
