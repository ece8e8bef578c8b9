namespace NordaVex
{
    partial class FormStoreFacture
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

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            this.labelXFactureNO = new DevComponents.DotNetBar.LabelX();
            this.textBoxXFactureNO = new DevComponents.DotNetBar.Controls.TextBoxX();
            this.buttonXFactureNOSearch = new DevComponents.DotNetBar.ButtonX();
            this.labelXDate = new DevComponents.DotNetBar.LabelX();
            this.faDatePickerDate = new FarsiLibrary.Win.Controls.FADatePicker();
            this.labelXIOType = new DevComponents.DotNetBar.LabelX();
            this.comboBoxExIOType = new DevComponents.DotNetBar.Controls.ComboBoxEx();
            this.dataGridViewXStuff = new DevComponents.DotNetBar.Controls.DataGridViewX();
            this.ColumnStuffName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColumnSerialNO = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColumnCount = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColumnStore = new System.Windows.Forms.DataGridViewComboBoxColumn();
            this.ColumnDamaged = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            this.ColumnComments = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.labelXComments = new DevComponents.DotNetBar.LabelX();
            this.textBoxXComments = new DevComponents.DotNetBar.Controls.TextBoxX();
            this.buttonXSave = new DevComponents.DotNetBar.ButtonX();
            this.buttonXDelete = new DevComponents.DotNetBar.ButtonX();
            this.buttonXExit = new DevComponents.DotNetBar.ButtonX();
            ((System.ComponentModel.ISupportInitialize)(this.dataGridViewXStuff)).BeginInit();
            this.SuspendLayout();
            // 
            // labelXFactureNO
            // 
            this.labelXFactureNO.Location = new System.Drawing.Point(600, 12);
            this.labelXFactureNO.Name = "labelXFactureNO";
            this.labelXFactureNO.Size = new System.Drawing.Size(80, 23);
            this.labelXFactureNO.Text = "شماره سند";
            // 
            // textBoxXFactureNO
            // 
            this.textBoxXFactureNO.Location = new System.Drawing.Point(480, 12);
            this.textBoxXFactureNO.Name = "textBoxXFactureNO";
            this.textBoxXFactureNO.Size = new System.Drawing.Size(110, 21);
            this.textBoxXFactureNO.KeyDown += new System.Windows.Forms.KeyEventHandler(this.textBoxXFactureNO_KeyDown);
            // 
            // buttonXFactureNOSearch
            // 
            this.buttonXFactureNOSearch.Location = new System.Drawing.Point(420, 11);
            this.buttonXFactureNOSearch.Name = "buttonXFactureNOSearch";
            this.buttonXFactureNOSearch.Size = new System.Drawing.Size(50, 23);
            this.buttonXFactureNOSearch.Text = "جستجو";
            this.buttonXFactureNOSearch.Click += new System.EventHandler(this.buttonXFactureNOSearch_Click);
            // 
            // labelXDate
            // 
            this.labelXDate.Location = new System.Drawing.Point(330, 12);
            this.labelXDate.Name = "labelXDate";
            this.labelXDate.Size = new System.Drawing.Size(60, 23);
            this.labelXDate.Text = "تاریخ";
            // 
            // faDatePickerDate
            // 
            this.faDatePickerDate.Location = new System.Drawing.Point(200, 12);
            this.faDatePickerDate.Name = "faDatePickerDate";
            this.faDatePickerDate.Size = new System.Drawing.Size(120, 21);
            // 
            // labelXIOType
            // 
            this.labelXIOType.Location = new System.Drawing.Point(600, 44);
            this.labelXIOType.Name = "labelXIOType";
            this.labelXIOType.Size = new System.Drawing.Size(80, 23);
            this.labelXIOType.Text = "نوع سند";
            // 
            // comboBoxExIOType
            // 
            this.comboBoxExIOType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.comboBoxExIOType.Location = new System.Drawing.Point(420, 44);
            this.comboBoxExIOType.Name = "comboBoxExIOType";
            this.comboBoxExIOType.Size = new System.Drawing.Size(170, 21);
            // 
            // dataGridViewXStuff
            // 
            this.dataGridViewXStuff.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.ColumnStuffName,
            this.ColumnSerialNO,
            this.ColumnCount,
            this.ColumnStore,
            this.ColumnDamaged,
            this.ColumnComments});
            this.dataGridViewXStuff.Location = new System.Drawing.Point(12, 76);
            this.dataGridViewXStuff.Name = "dataGridViewXStuff";
            this.dataGridViewXStuff.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.dataGridViewXStuff.Size = new System.Drawing.Size(668, 250);
            // 
            // ColumnStuffName
            // 
            this.ColumnStuffName.HeaderText = "کالا";
            this.ColumnStuffName.Name = "ColumnStuffName";
            this.ColumnStuffName.Width = 160;
            // 
            // ColumnSerialNO
            // 
            this.ColumnSerialNO.HeaderText = "شماره سریال";
            this.ColumnSerialNO.Name = "ColumnSerialNO";
            // 
            // ColumnCount
            // 
            this.ColumnCount.HeaderText = "تعداد";
            this.ColumnCount.Name = "ColumnCount";
            this.ColumnCount.Width = 60;
            // 
            // ColumnStore
            // 
            this.ColumnStore.HeaderText = "انبار";
            this.ColumnStore.Name = "ColumnStore";
            // 
            // ColumnDamaged
            // 
            this.ColumnDamaged.HeaderText = "معیوب";
            this.ColumnDamaged.Name = "ColumnDamaged";
            this.ColumnDamaged.Width = 50;
            // 
            // ColumnComments
            // 
            this.ColumnComments.HeaderText = "توضیحات";
            this.ColumnComments.Name = "ColumnComments";
            this.ColumnComments.Width = 150;
            // 
            // labelXComments
            // 
            this.labelXComments.Location = new System.Drawing.Point(600, 336);
            this.labelXComments.Name = "labelXComments";
            this.labelXComments.Size = new System.Drawing.Size(80, 23);
            this.labelXComments.Text = "توضیحات";
            // 
            // textBoxXComments
            // 
            this.textBoxXComments.Location = new System.Drawing.Point(200, 336);
            this.textBoxXComments.Name = "textBoxXComments";
            this.textBoxXComments.Size = new System.Drawing.Size(390, 21);
            // 
            // buttonXSave
            // 
            this.buttonXSave.Location = new System.Drawing.Point(120, 336);
            this.buttonXSave.Name = "buttonXSave";
            this.buttonXSave.Size = new System.Drawing.Size(70, 23);
            this.buttonXSave.Text = "ثبت";
            this.buttonXSave.Click += new System.EventHandler(this.buttonXSave_Click);
            // 
            // buttonXDelete
            // 
            this.buttonXDelete.Enabled = false;
            this.buttonXDelete.Location = new System.Drawing.Point(44, 336);
            this.buttonXDelete.Name = "buttonXDelete";
            this.buttonXDelete.Size = new System.Drawing.Size(70, 23);
            this.buttonXDelete.Text = "حذف";
            this.buttonXDelete.Click += new System.EventHandler(this.buttonXDelete_Click);
            // 
            // buttonXExit
            // 
            this.buttonXExit.Location = new System.Drawing.Point(12, 366);
            this.buttonXExit.Name = "buttonXExit";
            this.buttonXExit.Size = new System.Drawing.Size(70, 23);
            this.buttonXExit.Text = "خروج";
            this.buttonXExit.Click += new System.EventHandler(this.buttonXExit_Click);
            // 
            // FormStoreFacture
            // 
            this.ClientSize = new System.Drawing.Size(692, 400);
            this.Controls.Add(this.labelXFactureNO);
            this.Controls.Add(this.textBoxXFactureNO);
            this.Controls.Add(this.buttonXFactureNOSearch);
            this.Controls.Add(this.labelXDate);
            this.Controls.Add(this.faDatePickerDate);
            this.Controls.Add(this.labelXIOType);
            this.Controls.Add(this.comboBoxExIOType);
            this.Controls.Add(this.dataGridViewXStuff);
            this.Controls.Add(this.labelXComments);
            this.Controls.Add(this.textBoxXComments);
            this.Controls.Add(this.buttonXSave);
            this.Controls.Add(this.buttonXDelete);
            this.Controls.Add(this.buttonXExit);
            this.Name = "FormStoreFacture";
            this.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.Text = "سند انبار";
            this.Load += new System.EventHandler(this.FormStoreFacture_Load);
            ((System.ComponentModel.ISupportInitialize)(this.dataGridViewXStuff)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion

        private DevComponents.DotNetBar.LabelX labelXFactureNO;
        private DevComponents.DotNetBar.Controls.TextBoxX textBoxXFactureNO;
        private DevComponents.DotNetBar.ButtonX buttonXFactureNOSearch;
        private DevComponents.DotNetBar.LabelX labelXDate;
        private FarsiLibrary.Win.Controls.FADatePicker faDatePickerDate;
        private DevComponents.DotNetBar.LabelX labelXIOType;
        private DevComponents.DotNetBar.Controls.ComboBoxEx comboBoxExIOType;
        private DevComponents.DotNetBar.Controls.DataGridViewX dataGridViewXStuff;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnStuffName;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnSerialNO;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnCount;
        private System.Windows.Forms.DataGridViewComboBoxColumn ColumnStore;
        private System.Windows.Forms.DataGridViewCheckBoxColumn ColumnDamaged;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnComments;
        private DevComponents.DotNetBar.LabelX labelXComments;
        private DevComponents.DotNetBar.Controls.TextBoxX textBoxXComments;
        private DevComponents.DotNetBar.ButtonX buttonXSave;
        private DevComponents.DotNetBar.ButtonX buttonXDelete;
        private DevComponents.DotNetBar.ButtonX buttonXExit;
    }
}
