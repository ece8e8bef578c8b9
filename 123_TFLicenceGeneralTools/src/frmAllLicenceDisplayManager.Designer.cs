namespace TFLicenceGeneralTools
{
    partial class frmAllLicenceDisplayManager
    {
        private System.Windows.Forms.DataGridViewTextBoxColumn ColModulId;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColModuleName;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColModuleInFarsi;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColExpiredDate;
        private System.Windows.Forms.DataGridViewTextBoxColumn colNumber;
        private System.Windows.Forms.DataGridViewLinkColumn ColStatus;
        private System.Windows.Forms.DataGridViewTextBoxColumn CoProjectId;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColProjectName;
        internal System.Windows.Forms.DataGridView dgv;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.TextBox txtBoxMachineCode;
        private System.Windows.Forms.TextBox txtBoxOldMachineCode;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Button btnSetLicence;
        private System.Windows.Forms.Button btnGetLicencefromSite;
        internal System.Windows.Forms.DataGridView dgvLicences;
        private System.Windows.Forms.DataGridViewTextBoxColumn colLicense;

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
            this.dgv = new System.Windows.Forms.DataGridView();
            this.ColModulId = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColModuleName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColModuleInFarsi = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColExpiredDate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colNumber = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColStatus = new System.Windows.Forms.DataGridViewLinkColumn();
            this.CoProjectId = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColProjectName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.label2 = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.txtBoxMachineCode = new System.Windows.Forms.TextBox();
            this.txtBoxOldMachineCode = new System.Windows.Forms.TextBox();
            this.label4 = new System.Windows.Forms.Label();
            this.btnSetLicence = new System.Windows.Forms.Button();
            this.btnGetLicencefromSite = new System.Windows.Forms.Button();
            this.dgvLicences = new System.Windows.Forms.DataGridView();
            this.colLicense = new System.Windows.Forms.DataGridViewTextBoxColumn();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvLicences)).BeginInit();
            this.SuspendLayout();
            // 
            // dgv
            // 
            this.dgv.AllowUserToAddRows = false;
            this.dgv.AllowUserToDeleteRows = false;
            this.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgv.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.ColModulId,
            this.ColModuleName,
            this.ColModuleInFarsi,
            this.ColExpiredDate,
            this.colNumber,
            this.ColStatus,
            this.CoProjectId,
            this.ColProjectName});
            this.dgv.Location = new System.Drawing.Point(12, 153);
            this.dgv.Name = "dgv";
            this.dgv.RowHeadersVisible = false;
            this.dgv.Size = new System.Drawing.Size(446, 325);
            this.dgv.TabIndex = 5;
            this.dgv.CellContentClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgv_CellContentClick);
            // 
            // ColModulId
            // 
            this.ColModulId.HeaderText = "ModuleId";
            this.ColModulId.Name = "ColModulId";
            this.ColModulId.Visible = false;
            // 
            // ColModuleName
            // 
            this.ColModuleName.HeaderText = "ModuleName";
            this.ColModuleName.Name = "ColModuleName";
            this.ColModuleName.ReadOnly = true;
            this.ColModuleName.Visible = false;
            this.ColModuleName.Width = 70;
            // 
            // ColModuleInFarsi
            // 
            this.ColModuleInFarsi.HeaderText = "Module Name";
            this.ColModuleInFarsi.Name = "ColModuleInFarsi";
            this.ColModuleInFarsi.Width = 120;
            // 
            // ColExpiredDate
            // 
            this.ColExpiredDate.HeaderText = "Expired";
            this.ColExpiredDate.Name = "ColExpiredDate";
            this.ColExpiredDate.ReadOnly = true;
            // 
            // colNumber
            // 
            this.colNumber.HeaderText = "Number";
            this.colNumber.Name = "colNumber";
            // 
            // ColStatus
            // 
            this.ColStatus.HeaderText = "Status";
            this.ColStatus.Name = "ColStatus";
            this.ColStatus.Width = 50;
            // 
            // CoProjectId
            // 
            this.CoProjectId.HeaderText = "ProjectId";
            this.CoProjectId.Name = "CoProjectId";
            this.CoProjectId.Visible = false;
            // 
            // ColProjectName
            // 
            this.ColProjectName.HeaderText = "Project";
            this.ColProjectName.Name = "ColProjectName";
            this.ColProjectName.Width = 120;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.ForeColor = System.Drawing.Color.Green;
            this.label2.Location = new System.Drawing.Point(56, 137);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(13, 13);
            this.label2.TabIndex = 4;
            this.label2.Text = "0";
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.ForeColor = System.Drawing.Color.Green;
            this.label1.Location = new System.Drawing.Point(9, 137);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(43, 13);
            this.label1.TabIndex = 3;
            this.label1.Text = "Count :";
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.ForeColor = System.Drawing.Color.RoyalBlue;
            this.label3.Location = new System.Drawing.Point(339, 22);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(119, 13);
            this.label3.TabIndex = 6;
            this.label3.Text = ": کد ماشین در حال حاضر";
            // 
            // txtBoxMachineCode
            // 
            this.txtBoxMachineCode.BackColor = System.Drawing.Color.WhiteSmoke;
            this.txtBoxMachineCode.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.txtBoxMachineCode.ForeColor = System.Drawing.Color.RoyalBlue;
            this.txtBoxMachineCode.Location = new System.Drawing.Point(240, 24);
            this.txtBoxMachineCode.Name = "txtBoxMachineCode";
            this.txtBoxMachineCode.Size = new System.Drawing.Size(100, 14);
            this.txtBoxMachineCode.TabIndex = 7;
            // 
            // txtBoxOldMachineCode
            // 
            this.txtBoxOldMachineCode.BackColor = System.Drawing.Color.WhiteSmoke;
            this.txtBoxOldMachineCode.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.txtBoxOldMachineCode.ForeColor = System.Drawing.Color.Red;
            this.txtBoxOldMachineCode.Location = new System.Drawing.Point(15, 24);
            this.txtBoxOldMachineCode.Name = "txtBoxOldMachineCode";
            this.txtBoxOldMachineCode.Size = new System.Drawing.Size(100, 14);
            this.txtBoxOldMachineCode.TabIndex = 9;
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.ForeColor = System.Drawing.Color.Red;
            this.label4.Location = new System.Drawing.Point(118, 24);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(118, 13);
            this.label4.TabIndex = 8;
            this.label4.Text = ": کد ماشین در لایسنس ";
            // 
            // btnSetLicence
            // 
            this.btnSetLicence.Location = new System.Drawing.Point(321, 496);
            this.btnSetLicence.Name = "btnSetLicence";
            this.btnSetLicence.Size = new System.Drawing.Size(137, 23);
            this.btnSetLicence.TabIndex = 11;
            this.btnSetLicence.Text = "ثبت لایسنس";
            this.btnSetLicence.UseVisualStyleBackColor = true;
            this.btnSetLicence.Click += new System.EventHandler(this.btnSetLicence_Click);
            // 
            // btnGetLicencefromSite
            // 
            this.btnGetLicencefromSite.Location = new System.Drawing.Point(12, 496);
            this.btnGetLicencefromSite.Name = "btnGetLicencefromSite";
            this.btnGetLicencefromSite.Size = new System.Drawing.Size(137, 23);
            this.btnGetLicencefromSite.TabIndex = 13;
            this.btnGetLicencefromSite.Text = "دریافت لایسنس از سایت";
            this.btnGetLicencefromSite.UseVisualStyleBackColor = true;
            this.btnGetLicencefromSite.Click += new System.EventHandler(this.btnGetLicencefromSite_Click);
            // 
            // dgvLicences
            // 
            this.dgvLicences.AllowUserToAddRows = false;
            this.dgvLicences.AllowUserToDeleteRows = false;
            this.dgvLicences.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvLicences.ColumnHeadersVisible = false;
            this.dgvLicences.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colLicense});
            this.dgvLicences.Location = new System.Drawing.Point(12, 44);
            this.dgvLicences.MultiSelect = false;
            this.dgvLicences.Name = "dgvLicences";
            this.dgvLicences.ReadOnly = true;
            this.dgvLicences.RowHeadersVisible = false;
            this.dgvLicences.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvLicences.Size = new System.Drawing.Size(446, 80);
            this.dgvLicences.TabIndex = 14;
            this.dgvLicences.CellContentClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvLicences_CellContentClick);
            // 
            // colLicense
            // 
            this.colLicense.HeaderText = "License";
            this.colLicense.Name = "colLicense";
            this.colLicense.ReadOnly = true;
            this.colLicense.Width = 500;
            // 
            // frmAllLicenceDisplayManager
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.WhiteSmoke;
            this.ClientSize = new System.Drawing.Size(470, 537);
            this.Controls.Add(this.txtBoxOldMachineCode);
            this.Controls.Add(this.label4);
            this.Controls.Add(this.dgvLicences);
            this.Controls.Add(this.btnGetLicencefromSite);
            this.Controls.Add(this.btnSetLicence);
            this.Controls.Add(this.txtBoxMachineCode);
            this.Controls.Add(this.label3);
            this.Controls.Add(this.dgv);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.label1);
            this.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmAllLicenceDisplayManager";
            this.ShowIcon = false;
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Licence Manager";
            this.Load += new System.EventHandler(this.frmAllLicenceDisplayManager_Load);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvLicences)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion
    }
}
