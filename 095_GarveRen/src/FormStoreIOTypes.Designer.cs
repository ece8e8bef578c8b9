namespace GarveRen
{
    partial class FormStoreIOTypes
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
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FormStoreIOTypes));
            this.dataGridViewXIOType = new DevComponents.DotNetBar.Controls.DataGridViewX();
            this.buttonXDelete = new DevComponents.DotNetBar.ButtonX();
            this.buttonXSave = new DevComponents.DotNetBar.ButtonX();
            this.ColumnID = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColumnFType = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColumnIO = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            this.ColumnIsRelated = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            this.ColumnComments = new System.Windows.Forms.DataGridViewTextBoxColumn();
            ((System.ComponentModel.ISupportInitialize)(this.dataGridViewXIOType)).BeginInit();
            this.SuspendLayout();
            // 
            // dataGridViewXIOType
            // 
            this.dataGridViewXIOType.AllowUserToDeleteRows = false;
            this.dataGridViewXIOType.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.dataGridViewXIOType.BackgroundColor = System.Drawing.Color.WhiteSmoke;
            this.dataGridViewXIOType.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dataGridViewXIOType.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.ColumnID,
            this.ColumnFType,
            this.ColumnIO,
            this.ColumnIsRelated,
            this.ColumnComments});
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dataGridViewXIOType.DefaultCellStyle = dataGridViewCellStyle1;
            this.dataGridViewXIOType.GridColor = System.Drawing.Color.FromArgb(((int)(((byte)(208)))), ((int)(((byte)(215)))), ((int)(((byte)(229)))));
            this.dataGridViewXIOType.Location = new System.Drawing.Point(3, 2);
            this.dataGridViewXIOType.MultiSelect = false;
            this.dataGridViewXIOType.Name = "dataGridViewXIOType";
            this.dataGridViewXIOType.Size = new System.Drawing.Size(516, 285);
            this.dataGridViewXIOType.TabIndex = 8;
            // 
            // buttonXDelete
            // 
            this.buttonXDelete.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.buttonXDelete.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.buttonXDelete.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat;
            this.buttonXDelete.Image = ((System.Drawing.Image)(resources.GetObject("buttonXDelete.Image")));
            this.buttonXDelete.Location = new System.Drawing.Point(206, 293);
            this.buttonXDelete.Name = "buttonXDelete";
            this.buttonXDelete.Size = new System.Drawing.Size(51, 23);
            this.buttonXDelete.TabIndex = 11;
            this.buttonXDelete.Text = "حذف";
            this.buttonXDelete.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Center;
            this.buttonXDelete.Click += new System.EventHandler(this.buttonXDelete_Click);
            // 
            // buttonXSave
            // 
            this.buttonXSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.buttonXSave.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.buttonXSave.Image = ((System.Drawing.Image)(resources.GetObject("buttonXSave.Image")));
            this.buttonXSave.Location = new System.Drawing.Point(263, 293);
            this.buttonXSave.Name = "buttonXSave";
            this.buttonXSave.Size = new System.Drawing.Size(51, 23);
            this.buttonXSave.TabIndex = 10;
            this.buttonXSave.Text = "ثبت";
            this.buttonXSave.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Center;
            this.buttonXSave.Click += new System.EventHandler(this.buttonXSave_Click);
            // 
            // ColumnID
            // 
            this.ColumnID.HeaderText = "ID";
            this.ColumnID.Name = "ColumnID";
            this.ColumnID.Visible = false;
            // 
            // ColumnFType
            // 
            this.ColumnFType.HeaderText = "نوع سند";
            this.ColumnFType.Name = "ColumnFType";
            this.ColumnFType.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.ColumnFType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.ColumnFType.Width = 300;
            // 
            // ColumnIO
            // 
            this.ColumnIO.HeaderText = "ورودی0/خروجی1";
            this.ColumnIO.Name = "ColumnIO";
            this.ColumnIO.Width = 85;
            // 
            // ColumnIsRelated
            // 
            this.ColumnIsRelated.HeaderText = "سند متناظر";
            this.ColumnIsRelated.Name = "ColumnIsRelated";
            this.ColumnIsRelated.Width = 75;
            // 
            // ColumnComments
            // 
            this.ColumnComments.HeaderText = "توضیحات";
            this.ColumnComments.Name = "ColumnComments";
            this.ColumnComments.Visible = false;
            // 
            // FormStoreIOTypes
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(520, 319);
            this.Controls.Add(this.buttonXDelete);
            this.Controls.Add(this.buttonXSave);
            this.Controls.Add(this.dataGridViewXIOType);
            this.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "FormStoreIOTypes";
            this.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "انواع اسناد ورود و خروج انبار";
            this.Load += new System.EventHandler(this.FormStoreIOTypes_Load);
            ((System.ComponentModel.ISupportInitialize)(this.dataGridViewXIOType)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private DevComponents.DotNetBar.Controls.DataGridViewX dataGridViewXIOType;
        private DevComponents.DotNetBar.ButtonX buttonXDelete;
        private DevComponents.DotNetBar.ButtonX buttonXSave;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnID;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnFType;
        private System.Windows.Forms.DataGridViewCheckBoxColumn ColumnIO;
        private System.Windows.Forms.DataGridViewCheckBoxColumn ColumnIsRelated;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnComments;
    }
}
