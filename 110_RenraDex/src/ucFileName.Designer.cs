namespace RenraDex
{
    partial class ucFileName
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
            this.btnBrows = new System.Windows.Forms.Button();
            this.txtBoxBrows = new System.Windows.Forms.TextBox();
            this.openFileDialog1 = new System.Windows.Forms.OpenFileDialog();
            this.lblHeader = new System.Windows.Forms.Label();
            this.lblDef = new System.Windows.Forms.Label();
            this.SuspendLayout();
            // 
            // btnBrows
            // 
            this.btnBrows.Location = new System.Drawing.Point(710, 1);
            this.btnBrows.Name = "btnBrows";
            this.btnBrows.Size = new System.Drawing.Size(21, 21);
            this.btnBrows.TabIndex = 0;
            this.btnBrows.Text = "...";
            this.btnBrows.UseVisualStyleBackColor = true;
            this.btnBrows.Click += new System.EventHandler(this.btnBrows_Click);
            // 
            // txtBoxBrows
            // 
            this.txtBoxBrows.Location = new System.Drawing.Point(134, 1);
            this.txtBoxBrows.Name = "txtBoxBrows";
            this.txtBoxBrows.Size = new System.Drawing.Size(570, 20);
            this.txtBoxBrows.TabIndex = 1;
            this.txtBoxBrows.TextChanged += new System.EventHandler(this.txtBoxBrows_TextChanged);
            // 
            // openFileDialog1
            // 
            this.openFileDialog1.FileName = "openFileDialog1";
            // 
            // lblHeader
            // 
            this.lblHeader.AutoSize = true;
            this.lblHeader.Location = new System.Drawing.Point(3, 5);
            this.lblHeader.Name = "lblHeader";
            this.lblHeader.Size = new System.Drawing.Size(42, 13);
            this.lblHeader.TabIndex = 2;
            this.lblHeader.Text = "Header";
            // 
            // lblDef
            // 
            this.lblDef.AutoSize = true;
            this.lblDef.BackColor = System.Drawing.Color.Transparent;
            this.lblDef.ForeColor = System.Drawing.Color.Red;
            this.lblDef.Location = new System.Drawing.Point(735, 5);
            this.lblDef.Name = "lblDef";
            this.lblDef.Size = new System.Drawing.Size(28, 13);
            this.lblDef.TabIndex = 8;
            this.lblDef.Text = "(def)";
            this.lblDef.Visible = false;
            // 
            // ucFileName
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.lblDef);
            this.Controls.Add(this.lblHeader);
            this.Controls.Add(this.txtBoxBrows);
            this.Controls.Add(this.btnBrows);
            this.Name = "ucFileName";
            this.Size = new System.Drawing.Size(768, 23);
            this.Load += new System.EventHandler(this.ucFileName_Load);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Button btnBrows;
        private System.Windows.Forms.TextBox txtBoxBrows;
        private System.Windows.Forms.OpenFileDialog openFileDialog1;
        private System.Windows.Forms.Label lblHeader;
        private System.Windows.Forms.Label lblDef;
    }
}
