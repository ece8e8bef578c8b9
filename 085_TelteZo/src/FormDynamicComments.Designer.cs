namespace TelteZo
{
    partial class FormDynamicComments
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FormDynamicComments));
            this.dataGridViewXComments = new DevComponents.DotNetBar.Controls.DataGridViewX();
            this.iDDataGridViewTextBoxColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.commentDataGridViewTextBoxColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ChkSellDataGridViewCheckBoxColumn = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            this.ChkPreDataGridViewCheckBoxColumn = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            this.ChkSooryDataGridViewCheckBoxColumn = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            this.buttonXSave = new DevComponents.DotNetBar.ButtonX();
            this.buttonXDelete = new DevComponents.DotNetBar.ButtonX();
            this.buttonXExit = new DevComponents.DotNetBar.ButtonX();
            ((System.ComponentModel.ISupportInitialize)(this.dataGridViewXComments)).BeginInit();
            this.SuspendLayout();
            // 
            // dataGridViewXComments
            // 
            this.dataGridViewXComments.AllowUserToDeleteRows = false;
            this.dataGridViewXComments.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.dataGridViewXComments.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.dataGridViewXComments.BackgroundColor = System.Drawing.Color.WhiteSmoke;
            this.dataGridViewXComments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dataGridViewXComments.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.iDDataGridViewTextBoxColumn,
            this.commentDataGridViewTextBoxColumn,
            this.ChkSellDataGridViewCheckBoxColumn,
            this.ChkPreDataGridViewCheckBoxColumn,
            this.ChkSooryDataGridViewCheckBoxColumn});
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dataGridViewXComments.DefaultCellStyle = dataGridViewCellStyle1;
            this.dataGridViewXComments.GridColor = System.Drawing.Color.FromArgb(((int)(((byte)(208)))), ((int)(((byte)(215)))), ((int)(((byte)(229)))));
            this.dataGridViewXComments.Location = new System.Drawing.Point(12, 10);
            this.dataGridViewXComments.MultiSelect = false;
            this.dataGridViewXComments.Name = "dataGridViewXComments";
            this.dataGridViewXComments.Size = new System.Drawing.Size(472, 223);
            this.dataGridViewXComments.TabIndex = 4;
            // 
            // iDDataGridViewTextBoxColumn
            // 
            this.iDDataGridViewTextBoxColumn.DataPropertyName = "ID";
            this.iDDataGridViewTextBoxColumn.HeaderText = "ID";
            this.iDDataGridViewTextBoxColumn.Name = "iDDataGridViewTextBoxColumn";
            this.iDDataGridViewTextBoxColumn.Visible = false;
            // 
            // commentDataGridViewTextBoxColumn
            // 
            this.commentDataGridViewTextBoxColumn.DataPropertyName = "Comment";
            this.commentDataGridViewTextBoxColumn.FillWeight = 80.36042F;
            this.commentDataGridViewTextBoxColumn.HeaderText = "متن توضیحات";
            this.commentDataGridViewTextBoxColumn.Name = "commentDataGridViewTextBoxColumn";
            // 
            // ChkSellDataGridViewCheckBoxColumn
            // 
            this.ChkSellDataGridViewCheckBoxColumn.DataPropertyName = "SellFacture";
            this.ChkSellDataGridViewCheckBoxColumn.FillWeight = 50F;
            this.ChkSellDataGridViewCheckBoxColumn.HeaderText = "فاکتور فروش";
            this.ChkSellDataGridViewCheckBoxColumn.Name = "ChkSellDataGridViewCheckBoxColumn";
            this.ChkSellDataGridViewCheckBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.ChkSellDataGridViewCheckBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
            // 
            // ChkPreDataGridViewCheckBoxColumn
            // 
            this.ChkPreDataGridViewCheckBoxColumn.DataPropertyName = "PreFacture";
            this.ChkPreDataGridViewCheckBoxColumn.FillWeight = 50F;
            this.ChkPreDataGridViewCheckBoxColumn.HeaderText = "پیش فاکتور";
            this.ChkPreDataGridViewCheckBoxColumn.Name = "ChkPreDataGridViewCheckBoxColumn";
            this.ChkPreDataGridViewCheckBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.ChkPreDataGridViewCheckBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
            // 
            // ChkSooryDataGridViewCheckBoxColumn
            // 
            this.ChkSooryDataGridViewCheckBoxColumn.DataPropertyName = "SooryFacture";
            this.ChkSooryDataGridViewCheckBoxColumn.FillWeight = 50F;
            this.ChkSooryDataGridViewCheckBoxColumn.HeaderText = "فاکتور صوری";
            this.ChkSooryDataGridViewCheckBoxColumn.Name = "ChkSooryDataGridViewCheckBoxColumn";
            this.ChkSooryDataGridViewCheckBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.ChkSooryDataGridViewCheckBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
            // 
            // buttonXSave
            // 
            this.buttonXSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.buttonXSave.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.buttonXSave.Image = ((System.Drawing.Image)(resources.GetObject("buttonXSave.Image")));
            this.buttonXSave.Location = new System.Drawing.Point(275, 244);
            this.buttonXSave.Name = "buttonXSave";
            this.buttonXSave.Size = new System.Drawing.Size(51, 23);
            this.buttonXSave.TabIndex = 5;
            this.buttonXSave.Text = "ثبت";
            this.buttonXSave.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Right;
            this.buttonXSave.Click += new System.EventHandler(this.buttonXSave_Click);
            // 
            // buttonXDelete
            // 
            this.buttonXDelete.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.buttonXDelete.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.buttonXDelete.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat;
            this.buttonXDelete.Image = ((System.Drawing.Image)(resources.GetObject("buttonXDelete.Image")));
            this.buttonXDelete.Location = new System.Drawing.Point(208, 244);
            this.buttonXDelete.Name = "buttonXDelete";
            this.buttonXDelete.Size = new System.Drawing.Size(51, 23);
            this.buttonXDelete.TabIndex = 7;
            this.buttonXDelete.Text = "حذف";
            this.buttonXDelete.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Right;
            this.buttonXDelete.Click += new System.EventHandler(this.buttonXDelete_Click);
            // 
            // buttonXExit
            // 
            this.buttonXExit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.buttonXExit.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.buttonXExit.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat;
            this.buttonXExit.Image = global::TelteZo.Properties.Resources.cancel;
            this.buttonXExit.Location = new System.Drawing.Point(141, 244);
            this.buttonXExit.Name = "buttonXExit";
            this.buttonXExit.Size = new System.Drawing.Size(51, 23);
            this.buttonXExit.TabIndex = 11;
            this.buttonXExit.Text = "خروج";
            this.buttonXExit.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Right;
            this.buttonXExit.Click += new System.EventHandler(this.buttonXExit_Click);
            // 
            // FormDynamicComments
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(496, 270);
            this.Controls.Add(this.buttonXExit);
            this.Controls.Add(this.buttonXDelete);
            this.Controls.Add(this.buttonXSave);
            this.Controls.Add(this.dataGridViewXComments);
            this.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "FormDynamicComments";
            this.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "تعریف توضیحات";
            this.Load += new System.EventHandler(this.FormDynamicComments_Load);
            ((System.ComponentModel.ISupportInitialize)(this.dataGridViewXComments)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private DevComponents.DotNetBar.Controls.DataGridViewX dataGridViewXComments;
        private DevComponents.DotNetBar.ButtonX buttonXSave;
        private DevComponents.DotNetBar.ButtonX buttonXDelete;
        private DevComponents.DotNetBar.ButtonX buttonXExit;
        private System.Windows.Forms.DataGridViewTextBoxColumn iDDataGridViewTextBoxColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn commentDataGridViewTextBoxColumn;
        private System.Windows.Forms.DataGridViewCheckBoxColumn ChkSellDataGridViewCheckBoxColumn;
        private System.Windows.Forms.DataGridViewCheckBoxColumn ChkPreDataGridViewCheckBoxColumn;
        private System.Windows.Forms.DataGridViewCheckBoxColumn ChkSooryDataGridViewCheckBoxColumn;
    }
}
