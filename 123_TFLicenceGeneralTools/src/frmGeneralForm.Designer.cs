namespace TFLicenceGeneralTools
{
    partial class frmGeneralForm
    {
        private System.Windows.Forms.TextBox txtBoxmachineCode;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.TextBox txtBoxMessage;
        private System.Windows.Forms.Button btnRegisterLicense;
        private System.Windows.Forms.Button btnGetLicenseOfSite;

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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmGeneralForm));
            this.txtBoxmachineCode = new System.Windows.Forms.TextBox();
            this.label1 = new System.Windows.Forms.Label();
            this.txtBoxMessage = new System.Windows.Forms.TextBox();
            this.btnRegisterLicense = new System.Windows.Forms.Button();
            this.btnGetLicenseOfSite = new System.Windows.Forms.Button();
            this.btnBack = new System.Windows.Forms.Button();
            this.SuspendLayout();
            // 
            // txtBoxmachineCode
            // 
            this.txtBoxmachineCode.BackColor = System.Drawing.Color.WhiteSmoke;
            this.txtBoxmachineCode.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.txtBoxmachineCode.Location = new System.Drawing.Point(447, 25);
            this.txtBoxmachineCode.Name = "txtBoxmachineCode";
            this.txtBoxmachineCode.ReadOnly = true;
            this.txtBoxmachineCode.Size = new System.Drawing.Size(100, 14);
            this.txtBoxmachineCode.TabIndex = 38;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(553, 25);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(57, 13);
            this.label1.TabIndex = 37;
            this.label1.Text = ":ماشین کد";
            // 
            // txtBoxMessage
            // 
            this.txtBoxMessage.BackColor = System.Drawing.Color.WhiteSmoke;
            this.txtBoxMessage.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.txtBoxMessage.Enabled = false;
            this.txtBoxMessage.Font = new System.Drawing.Font("Tahoma", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.txtBoxMessage.Location = new System.Drawing.Point(20, 51);
            this.txtBoxMessage.Multiline = true;
            this.txtBoxMessage.Name = "txtBoxMessage";
            this.txtBoxMessage.ReadOnly = true;
            this.txtBoxMessage.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.txtBoxMessage.Size = new System.Drawing.Size(591, 105);
            this.txtBoxMessage.TabIndex = 36;
            this.txtBoxMessage.Text = resources.GetString("txtBoxMessage.Text");
            // 
            // btnRegisterLicense
            // 
            this.btnRegisterLicense.ForeColor = System.Drawing.Color.Black;
            this.btnRegisterLicense.Location = new System.Drawing.Point(247, 167);
            this.btnRegisterLicense.Name = "btnRegisterLicense";
            this.btnRegisterLicense.Size = new System.Drawing.Size(137, 23);
            this.btnRegisterLicense.TabIndex = 35;
            this.btnRegisterLicense.Text = "ثبت لایسنس";
            this.btnRegisterLicense.UseVisualStyleBackColor = true;
            this.btnRegisterLicense.Click += new System.EventHandler(this.btnRegisterLicense_Click);
            // 
            // btnGetLicenseOfSite
            // 
            this.btnGetLicenseOfSite.ForeColor = System.Drawing.Color.Black;
            this.btnGetLicenseOfSite.Location = new System.Drawing.Point(395, 167);
            this.btnGetLicenseOfSite.Name = "btnGetLicenseOfSite";
            this.btnGetLicenseOfSite.Size = new System.Drawing.Size(137, 23);
            this.btnGetLicenseOfSite.TabIndex = 34;
            this.btnGetLicenseOfSite.Text = "دریافت لایسنس از سایت";
            this.btnGetLicenseOfSite.UseVisualStyleBackColor = true;
            this.btnGetLicenseOfSite.Click += new System.EventHandler(this.btnGetLicenseOfSite_Click);
            // 
            // btnBack
            // 
            this.btnBack.DialogResult = System.Windows.Forms.DialogResult.Retry;
            this.btnBack.Location = new System.Drawing.Point(99, 167);
            this.btnBack.Name = "btnBack";
            this.btnBack.Size = new System.Drawing.Size(137, 23);
            this.btnBack.TabIndex = 39;
            this.btnBack.Text = "بازگشت";
            this.btnBack.UseVisualStyleBackColor = true;
            // 
            // frmGeneralForm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.WhiteSmoke;
            this.ClientSize = new System.Drawing.Size(630, 206);
            this.Controls.Add(this.btnBack);
            this.Controls.Add(this.txtBoxmachineCode);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.txtBoxMessage);
            this.Controls.Add(this.btnRegisterLicense);
            this.Controls.Add(this.btnGetLicenseOfSite);
            this.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmGeneralForm";
            this.ShowIcon = false;
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Load += new System.EventHandler(this.frmGeneralForm_Load);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion
    }
}
