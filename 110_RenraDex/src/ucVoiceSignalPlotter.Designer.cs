namespace RenraDex
{
    partial class ucVoiceSignalPlotter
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ucVoiceSignalPlotter));
            this.panel1 = new System.Windows.Forms.Panel();
            this.picBoxDC = new System.Windows.Forms.PictureBox();
            this.btnPlayPause = new System.Windows.Forms.Button();
            this.imageList1 = new System.Windows.Forms.ImageList(this.components);
            this.plotter = new GraphLib.PlotterDisplayEx();
            this.imageList2 = new System.Windows.Forms.ImageList(this.components);
            this.panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picBoxDC)).BeginInit();
            this.SuspendLayout();
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.picBoxDC);
            this.panel1.Controls.Add(this.btnPlayPause);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(635, 48);
            this.panel1.TabIndex = 23;
            // 
            // picBoxDC
            // 
            this.picBoxDC.Location = new System.Drawing.Point(3, 4);
            this.picBoxDC.Name = "picBoxDC";
            this.picBoxDC.Size = new System.Drawing.Size(20, 20);
            this.picBoxDC.TabIndex = 27;
            this.picBoxDC.TabStop = false;
            this.picBoxDC.Visible = false;
            // 
            // btnPlayPause
            // 
            this.btnPlayPause.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.btnPlayPause.ImageIndex = 1;
            this.btnPlayPause.ImageList = this.imageList1;
            this.btnPlayPause.Location = new System.Drawing.Point(560, 1);
            this.btnPlayPause.Name = "btnPlayPause";
            this.btnPlayPause.Size = new System.Drawing.Size(75, 23);
            this.btnPlayPause.TabIndex = 21;
            this.btnPlayPause.UseVisualStyleBackColor = true;
            this.btnPlayPause.Click += new System.EventHandler(this.btnPlayPause_Click);
            // 
            // imageList1
            // 
            this.imageList1.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imageList1.ImageStream")));
            this.imageList1.TransparentColor = System.Drawing.Color.Transparent;
            this.imageList1.Images.SetKeyName(0, "play.png");
            this.imageList1.Images.SetKeyName(1, "pause.png");
            // 
            // plotter
            // 
            this.plotter.BackColor = System.Drawing.Color.Silver;
            this.plotter.BackgroundColorBot = System.Drawing.Color.White;
            this.plotter.BackgroundColorTop = System.Drawing.Color.White;
            this.plotter.DashedGridColor = System.Drawing.Color.DarkGray;
            this.plotter.Dock = System.Windows.Forms.DockStyle.Fill;
            this.plotter.DoubleBuffering = true;
            this.plotter.Location = new System.Drawing.Point(0, 48);
            this.plotter.Name = "plotter";
            this.plotter.Size = new System.Drawing.Size(635, 240);
            this.plotter.SolidGridColor = System.Drawing.Color.DarkGray;
            this.plotter.TabIndex = 4;
            // 
            // imageList2
            // 
            this.imageList2.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imageList2.ImageStream")));
            this.imageList2.TransparentColor = System.Drawing.Color.Transparent;
            this.imageList2.Images.SetKeyName(0, "Ok-Green.bmp");
            this.imageList2.Images.SetKeyName(1, "Alarm-Yellow.bmp");
            this.imageList2.Images.SetKeyName(2, "Error-Red.bmp");
            // 
            // ucVoiceSignalPlotter
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.SystemColors.Window;
            this.Controls.Add(this.plotter);
            this.Controls.Add(this.panel1);
            this.Name = "ucVoiceSignalPlotter";
            this.Size = new System.Drawing.Size(635, 288);
            this.panel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.picBoxDC)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private GraphLib.PlotterDisplayEx plotter;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Button btnPlayPause;
        private System.Windows.Forms.ImageList imageList1;
        private System.Windows.Forms.ImageList imageList2;
        private System.Windows.Forms.PictureBox picBoxDC;

    }
}
