namespace BRIREVEL
{
    partial class frmTcpDisplay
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmTcpDisplay));
            this.ucTcpDisplay1 = new BRIREVEL.ucTcpDisplay();
            this.SuspendLayout();
            // 
            // ucTcpDisplay1
            // 
            this.ucTcpDisplay1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ucTcpDisplay1.Location = new System.Drawing.Point(0, 0);
            this.ucTcpDisplay1.Name = "ucTcpDisplay1";
            this.ucTcpDisplay1.Size = new System.Drawing.Size(571, 451);
            this.ucTcpDisplay1.TabIndex = 0;
            this.ucTcpDisplay1.Load += new System.EventHandler(this.ucTcpDisplay1_Load);
            // 
            // frmTcpDisplay
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(571, 451);
            this.Controls.Add(this.ucTcpDisplay1);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "frmTcpDisplay";
            this.ShowInTaskbar = false;
            this.Text = "Tcp Display";
            this.WindowState = System.Windows.Forms.FormWindowState.Maximized;
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmTcpDisplay_FormClosing);
            this.ResumeLayout(false);

        }

        #endregion

        private ucTcpDisplay ucTcpDisplay1;
    }
}
