namespace RalmeTro
{
    partial class ucTcp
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
        private System.Windows.Forms.TextBox txtBoxPort;
        internal System.Windows.Forms.Label label8;
        internal System.Windows.Forms.Label label1;
        private System.Windows.Forms.TextBox txtBoxServer;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.CheckBox chBoxIsActive;
        private System.Windows.Forms.TextBox txtBoxPassword;
        internal System.Windows.Forms.Label label2;
        private System.Windows.Forms.TextBox txtBoxComputer;
        private System.Windows.Forms.Label label3;

        private void InitializeComponent()
        {
            this.txtBoxPort = new System.Windows.Forms.TextBox();
            this.label8 = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.txtBoxServer = new System.Windows.Forms.TextBox();
            this.panel1 = new System.Windows.Forms.Panel();
            this.txtBoxPassword = new System.Windows.Forms.TextBox();
            this.label2 = new System.Windows.Forms.Label();
            this.chBoxIsActive = new System.Windows.Forms.CheckBox();
            this.txtBoxComputer = new System.Windows.Forms.TextBox();
            this.label3 = new System.Windows.Forms.Label();
            this.panel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // txtBoxPort
            // 
            this.txtBoxPort.Location = new System.Drawing.Point(61, 27);
            this.txtBoxPort.Name = "txtBoxPort";
            this.txtBoxPort.Size = new System.Drawing.Size(121, 20);
            this.txtBoxPort.TabIndex = 20;
            this.txtBoxPort.TextChanged += new System.EventHandler(this.txtBoxPort_TextChanged);
            // 
            // label8
            // 
            this.label8.AutoSize = true;
            this.label8.Location = new System.Drawing.Point(5, 29);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(26, 13);
            this.label8.TabIndex = 19;
            this.label8.Text = "Port";
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(5, 8);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(17, 13);
            this.label1.TabIndex = 18;
            this.label1.Text = "IP";
            // 
            // txtBoxServer
            // 
            this.txtBoxServer.Location = new System.Drawing.Point(61, 5);
            this.txtBoxServer.Name = "txtBoxServer";
            this.txtBoxServer.Size = new System.Drawing.Size(121, 20);
            this.txtBoxServer.TabIndex = 21;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.txtBoxPassword);
            this.panel1.Controls.Add(this.label2);
            this.panel1.Controls.Add(this.txtBoxPort);
            this.panel1.Controls.Add(this.txtBoxServer);
            this.panel1.Controls.Add(this.label1);
            this.panel1.Controls.Add(this.label8);
            this.panel1.Location = new System.Drawing.Point(4, 65);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(196, 78);
            this.panel1.TabIndex = 22;
            // 
            // txtBoxPassword
            // 
            this.txtBoxPassword.Location = new System.Drawing.Point(61, 49);
            this.txtBoxPassword.Name = "txtBoxPassword";
            this.txtBoxPassword.Size = new System.Drawing.Size(121, 20);
            this.txtBoxPassword.TabIndex = 23;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(5, 52);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(53, 13);
            this.label2.TabIndex = 22;
            this.label2.Text = "Password";
            // 
            // chBoxIsActive
            // 
            this.chBoxIsActive.AutoSize = true;
            this.chBoxIsActive.Location = new System.Drawing.Point(10, 39);
            this.chBoxIsActive.Name = "chBoxIsActive";
            this.chBoxIsActive.Size = new System.Drawing.Size(67, 17);
            this.chBoxIsActive.TabIndex = 43;
            this.chBoxIsActive.Text = "Is Active";
            this.chBoxIsActive.UseVisualStyleBackColor = true;
            this.chBoxIsActive.CheckedChanged += new System.EventHandler(this.chBoxIsActive_CheckedChanged);
            // 
            // txtBoxComputer
            // 
            this.txtBoxComputer.Location = new System.Drawing.Point(65, 6);
            this.txtBoxComputer.Name = "txtBoxComputer";
            this.txtBoxComputer.Size = new System.Drawing.Size(122, 20);
            this.txtBoxComputer.TabIndex = 46;
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(3, 9);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(52, 13);
            this.label3.TabIndex = 47;
            this.label3.Text = "Computer";
            // 
            // ucTcp
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.txtBoxComputer);
            this.Controls.Add(this.label3);
            this.Controls.Add(this.chBoxIsActive);
            this.Controls.Add(this.panel1);
            this.Name = "ucTcp";
            this.Size = new System.Drawing.Size(205, 155);
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
    }
}
