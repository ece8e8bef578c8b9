namespace IxdaTix
{
    partial class ucDecoder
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
            this.cmbBoxTableName = new System.Windows.Forms.ComboBox();
            this.listBoxManualMessageSelection = new System.Windows.Forms.ListBox();
            this.btnManualMessage = new System.Windows.Forms.Button();
            this.lBoxLog = new System.Windows.Forms.ListBox();
            this.chBoxShowLog = new System.Windows.Forms.CheckBox();
            this.ColSetFormat = new System.Windows.Forms.DataGridViewButtonColumn();
            this.ColFormat = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColAddSpliter = new System.Windows.Forms.DataGridViewButtonColumn();
            this.ColSpliter = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColAddNoAnswer = new System.Windows.Forms.DataGridViewButtonColumn();
            this.ColNoAnswer = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.label1 = new System.Windows.Forms.Label();
            this.ColAddIsInternal = new System.Windows.Forms.DataGridViewButtonColumn();
            this.ColAddTransfer = new System.Windows.Forms.DataGridViewButtonColumn();
            this.ColTransfer = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColAddFilter = new System.Windows.Forms.DataGridViewButtonColumn();
            this.ColFilter = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColAddKey = new System.Windows.Forms.DataGridViewButtonColumn();
            this.ColKey = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColPatternName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColId = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.dgvPattern = new System.Windows.Forms.DataGridView();
            this.ColIsInternal = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.dgvChars = new System.Windows.Forms.DataGridView();
            this.txtBoxMessage = new System.Windows.Forms.TextBox();
            ((System.ComponentModel.ISupportInitialize)(this.dgvPattern)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvChars)).BeginInit();
            this.SuspendLayout();
            // 
            // cmbBoxTableName
            // 
            this.cmbBoxTableName.FormattingEnabled = true;
            this.cmbBoxTableName.Location = new System.Drawing.Point(77, 11);
            this.cmbBoxTableName.Name = "cmbBoxTableName";
            this.cmbBoxTableName.Size = new System.Drawing.Size(193, 21);
            this.cmbBoxTableName.TabIndex = 20;
            // 
            // listBoxManualMessageSelection
            // 
            this.listBoxManualMessageSelection.FormattingEnabled = true;
            this.listBoxManualMessageSelection.HorizontalScrollbar = true;
            this.listBoxManualMessageSelection.Location = new System.Drawing.Point(12, 62);
            this.listBoxManualMessageSelection.Name = "listBoxManualMessageSelection";
            this.listBoxManualMessageSelection.ScrollAlwaysVisible = true;
            this.listBoxManualMessageSelection.Size = new System.Drawing.Size(458, 225);
            this.listBoxManualMessageSelection.TabIndex = 18;
            this.listBoxManualMessageSelection.Visible = false;
            this.listBoxManualMessageSelection.MouseDoubleClick += new System.Windows.Forms.MouseEventHandler(this.listBoxManualMessageSelection_MouseDoubleClick);
            // 
            // btnManualMessage
            // 
            this.btnManualMessage.Image = global::IxdaTix.Properties.Resources.ZoomHS;
            this.btnManualMessage.Location = new System.Drawing.Point(446, 36);
            this.btnManualMessage.Name = "btnManualMessage";
            this.btnManualMessage.Size = new System.Drawing.Size(24, 23);
            this.btnManualMessage.TabIndex = 17;
            this.btnManualMessage.UseVisualStyleBackColor = true;
            this.btnManualMessage.Click += new System.EventHandler(this.btnManualMessage_Click);
            // 
            // lBoxLog
            // 
            this.lBoxLog.FormattingEnabled = true;
            this.lBoxLog.Location = new System.Drawing.Point(12, 309);
            this.lBoxLog.Name = "lBoxLog";
            this.lBoxLog.Size = new System.Drawing.Size(458, 69);
            this.lBoxLog.TabIndex = 16;
            this.lBoxLog.Visible = false;
            // 
            // chBoxShowLog
            // 
            this.chBoxShowLog.AutoSize = true;
            this.chBoxShowLog.Location = new System.Drawing.Point(12, 291);
            this.chBoxShowLog.Name = "chBoxShowLog";
            this.chBoxShowLog.Size = new System.Drawing.Size(70, 17);
            this.chBoxShowLog.TabIndex = 15;
            this.chBoxShowLog.Text = "Show log";
            this.chBoxShowLog.UseVisualStyleBackColor = true;
            this.chBoxShowLog.Visible = false;
            this.chBoxShowLog.CheckedChanged += new System.EventHandler(this.chBoxShowLog_CheckedChanged);
            // 
            // ColSetFormat
            // 
            this.ColSetFormat.HeaderText = "";
            this.ColSetFormat.Name = "ColSetFormat";
            this.ColSetFormat.Text = "+";
            this.ColSetFormat.UseColumnTextForButtonValue = true;
            this.ColSetFormat.Width = 20;
            // 
            // ColFormat
            // 
            this.ColFormat.HeaderText = "Format";
            this.ColFormat.Name = "ColFormat";
            this.ColFormat.Width = 30;
            // 
            // ColAddSpliter
            // 
            this.ColAddSpliter.HeaderText = "";
            this.ColAddSpliter.Name = "ColAddSpliter";
            this.ColAddSpliter.Text = "+";
            this.ColAddSpliter.UseColumnTextForButtonValue = true;
            this.ColAddSpliter.Width = 20;
            // 
            // ColSpliter
            // 
            this.ColSpliter.HeaderText = "Row Spliter";
            this.ColSpliter.Name = "ColSpliter";
            this.ColSpliter.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.ColSpliter.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.ColSpliter.Width = 30;
            // 
            // ColAddNoAnswer
            // 
            this.ColAddNoAnswer.HeaderText = "";
            this.ColAddNoAnswer.Name = "ColAddNoAnswer";
            this.ColAddNoAnswer.Text = "+";
            this.ColAddNoAnswer.UseColumnTextForButtonValue = true;
            this.ColAddNoAnswer.Width = 20;
            // 
            // ColNoAnswer
            // 
            this.ColNoAnswer.HeaderText = "No Answer";
            this.ColNoAnswer.Name = "ColNoAnswer";
            this.ColNoAnswer.Width = 30;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(9, 14);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(62, 13);
            this.label1.TabIndex = 19;
            this.label1.Text = "TableName";
            // 
            // ColAddIsInternal
            // 
            this.ColAddIsInternal.HeaderText = "";
            this.ColAddIsInternal.Name = "ColAddIsInternal";
            this.ColAddIsInternal.Text = "+";
            this.ColAddIsInternal.UseColumnTextForButtonValue = true;
            this.ColAddIsInternal.Width = 20;
            // 
            // ColAddTransfer
            // 
            this.ColAddTransfer.HeaderText = "";
            this.ColAddTransfer.Name = "ColAddTransfer";
            this.ColAddTransfer.Text = "+";
            this.ColAddTransfer.UseColumnTextForButtonValue = true;
            this.ColAddTransfer.Width = 20;
            // 
            // ColTransfer
            // 
            this.ColTransfer.HeaderText = "Transfer";
            this.ColTransfer.Name = "ColTransfer";
            this.ColTransfer.Width = 30;
            // 
            // ColAddFilter
            // 
            this.ColAddFilter.HeaderText = "";
            this.ColAddFilter.Name = "ColAddFilter";
            this.ColAddFilter.Text = "+";
            this.ColAddFilter.UseColumnTextForButtonValue = true;
            this.ColAddFilter.Width = 20;
            // 
            // ColFilter
            // 
            this.ColFilter.HeaderText = "Filter";
            this.ColFilter.Name = "ColFilter";
            this.ColFilter.Width = 30;
            // 
            // ColAddKey
            // 
            this.ColAddKey.HeaderText = "";
            this.ColAddKey.Name = "ColAddKey";
            this.ColAddKey.Text = "+";
            this.ColAddKey.UseColumnTextForButtonValue = true;
            this.ColAddKey.Width = 20;
            // 
            // ColKey
            // 
            this.ColKey.HeaderText = "Key";
            this.ColKey.Name = "ColKey";
            this.ColKey.Width = 30;
            // 
            // ColPatternName
            // 
            this.ColPatternName.HeaderText = "Pattern";
            this.ColPatternName.Name = "ColPatternName";
            // 
            // ColId
            // 
            this.ColId.HeaderText = "Id";
            this.ColId.Name = "ColId";
            this.ColId.Visible = false;
            // 
            // dgvPattern
            // 
            this.dgvPattern.AllowUserToDeleteRows = false;
            this.dgvPattern.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvPattern.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.ColId,
            this.ColPatternName,
            this.ColKey,
            this.ColAddKey,
            this.ColFilter,
            this.ColAddFilter,
            this.ColTransfer,
            this.ColAddTransfer,
            this.ColIsInternal,
            this.ColAddIsInternal,
            this.ColNoAnswer,
            this.ColAddNoAnswer,
            this.ColSpliter,
            this.ColAddSpliter,
            this.ColFormat,
            this.ColSetFormat});
            this.dgvPattern.Location = new System.Drawing.Point(12, 139);
            this.dgvPattern.Name = "dgvPattern";
            this.dgvPattern.RowHeadersVisible = false;
            this.dgvPattern.Size = new System.Drawing.Size(458, 148);
            this.dgvPattern.TabIndex = 14;
            this.dgvPattern.CellContentClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvPattern_CellContentClick);
            this.dgvPattern.CellValueChanged += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvPattern_CellValueChanged);
            // 
            // ColIsInternal
            // 
            this.ColIsInternal.HeaderText = "Internal";
            this.ColIsInternal.Name = "ColIsInternal";
            this.ColIsInternal.Width = 30;
            // 
            // dgvChars
            // 
            this.dgvChars.AllowUserToAddRows = false;
            this.dgvChars.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvChars.ColumnHeadersVisible = false;
            this.dgvChars.Location = new System.Drawing.Point(12, 61);
            this.dgvChars.Name = "dgvChars";
            this.dgvChars.ReadOnly = true;
            this.dgvChars.RowHeadersVisible = false;
            this.dgvChars.Size = new System.Drawing.Size(458, 72);
            this.dgvChars.TabIndex = 13;
            this.dgvChars.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvChars_CellClick);
            // 
            // txtBoxMessage
            // 
            this.txtBoxMessage.Location = new System.Drawing.Point(12, 37);
            this.txtBoxMessage.Name = "txtBoxMessage";
            this.txtBoxMessage.Size = new System.Drawing.Size(430, 20);
            this.txtBoxMessage.TabIndex = 12;
            this.txtBoxMessage.TextChanged += new System.EventHandler(this.txtBoxMessage_TextChanged);
            // 
            // ucDecoder
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.cmbBoxTableName);
            this.Controls.Add(this.listBoxManualMessageSelection);
            this.Controls.Add(this.btnManualMessage);
            this.Controls.Add(this.lBoxLog);
            this.Controls.Add(this.chBoxShowLog);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.dgvPattern);
            this.Controls.Add(this.dgvChars);
            this.Controls.Add(this.txtBoxMessage);
            this.Name = "ucDecoder";
            this.Size = new System.Drawing.Size(478, 389);
            ((System.ComponentModel.ISupportInitialize)(this.dgvPattern)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvChars)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private System.Windows.Forms.ComboBox cmbBoxTableName;
        private System.Windows.Forms.ListBox listBoxManualMessageSelection;
        private System.Windows.Forms.Button btnManualMessage;
        private System.Windows.Forms.ListBox lBoxLog;
        private System.Windows.Forms.CheckBox chBoxShowLog;
        private System.Windows.Forms.DataGridViewButtonColumn ColSetFormat;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColFormat;
        private System.Windows.Forms.DataGridViewButtonColumn ColAddSpliter;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColSpliter;
        private System.Windows.Forms.DataGridViewButtonColumn ColAddNoAnswer;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColNoAnswer;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.DataGridViewButtonColumn ColAddIsInternal;
        private System.Windows.Forms.DataGridViewButtonColumn ColAddTransfer;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColTransfer;
        private System.Windows.Forms.DataGridViewButtonColumn ColAddFilter;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColFilter;
        private System.Windows.Forms.DataGridViewButtonColumn ColAddKey;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColKey;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColPatternName;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColId;
        private System.Windows.Forms.DataGridView dgvPattern;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColIsInternal;
        private System.Windows.Forms.DataGridView dgvChars;
        private System.Windows.Forms.TextBox txtBoxMessage;
    }
}
