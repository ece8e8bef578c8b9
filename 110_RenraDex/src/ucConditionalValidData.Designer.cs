namespace RenraDex
{
    partial class ucConditionalValidData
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

        private void InitializeComponent()
        {
            this.cmbBoxValueName = new System.Windows.Forms.ComboBox();
            this.lblHeader = new System.Windows.Forms.Label();
            this.lblDef = new System.Windows.Forms.Label();
            this.SuspendLayout();
            // 
            // cmbBoxValueName
            // 
            this.cmbBoxValueName.FormattingEnabled = true;
            this.cmbBoxValueName.Location = new System.Drawing.Point(134, 1);
            this.cmbBoxValueName.Name = "cmbBoxValueName";
            this.cmbBoxValueName.Size = new System.Drawing.Size(600, 21);
            this.cmbBoxValueName.TabIndex = 8;
            this.cmbBoxValueName.SelectedIndexChanged += new System.EventHandler(this.cmbBoxValueName_SelectedIndexChanged);
            this.cmbBoxValueName.TextChanged += new System.EventHandler(this.cmbBoxValueName_TextChanged);
            this.cmbBoxValueName.KeyDown += new System.Windows.Forms.KeyEventHandler(this.cmbBoxValueName_KeyDown);
            // 
            // lblHeader
            // 
            this.lblHeader.AutoSize = true;
            this.lblHeader.Location = new System.Drawing.Point(3, 5);
            this.lblHeader.Name = "lblHeader";
            this.lblHeader.Size = new System.Drawing.Size(42, 13);
            this.lblHeader.TabIndex = 7;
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
            this.lblDef.TabIndex = 9;
            this.lblDef.Text = "(def)";
            this.lblDef.Visible = false;
            // 
            // ucConditionalValidData
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.lblDef);
            this.Controls.Add(this.cmbBoxValueName);
            this.Controls.Add(this.lblHeader);
            this.Name = "ucConditionalValidData";
            this.Size = new System.Drawing.Size(768, 23);
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private System.Windows.Forms.ComboBox cmbBoxValueName;
        private System.Windows.Forms.Label lblHeader;
        private System.Windows.Forms.Label lblDef;
    }
}
