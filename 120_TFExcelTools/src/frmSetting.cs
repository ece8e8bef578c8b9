/*
 * Modal dialog in which the user chooses between exporting the whole table and exporting a chosen
 * set of columns. On load it fills the grid with each column's name and show flag. Next copies the
 * checkboxes back into the same clsColumn objects and closes the dialog. The caller then reads
 * m_bMainTable and GetColumnList after ShowDialog returns.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace TFExcelTools
{
    internal class frmSetting : Form
    {
        private RadioButton rbtnMainTbl;
        private RadioButton rbtnCustomizedTbl;
        /// <summary>
        /// Starts false to match Customized Table, the option checked initially.
        /// </summary>
        public bool m_bMainTable = false;
        private DataGridView dgvColShow;
        private List<clsColumn> m_listColumn = new List<clsColumn>();
        private Button btnNext;
        private IContainer components = null; 
        private DataGridViewTextBoxColumn colName;
        private DataGridViewCheckBoxColumn colShow;

        /// <summary>
        /// The constructor.
        /// </summary>
        public frmSetting(List<clsColumn> listColumn)
        {
            this.InitializeComponent();
            // The caller's list is kept by reference, so the flags changed by Next are visible
            // through it.
            m_listColumn = listColumn;
        }
        private void frmSetting_Load(object sender, EventArgs e)
        {
            dgvColShow.Rows.Clear();
            for (int i = 0; i < m_listColumn.Count; i++)
            {
                dgvColShow.Rows.Add();
                dgvColShow.Rows[dgvColShow.Rows.Count - 1].Cells[0].Value = m_listColumn[i].m_strName;
                dgvColShow.Rows[dgvColShow.Rows.Count - 1].Cells[1].Value = m_listColumn[i].m_bShow;
            }
        }
        private void btnNext_Click(object sender, EventArgs e)
        {
            for (int i = 0; i < m_listColumn.Count; i++)
            {
                // Row i matches column i because Load added rows in list order and users cannot
                // add or delete rows.
                m_listColumn[i].m_bShow = (bool)dgvColShow.Rows[i].Cells[1].Value;
            }
            this.Close();
        }
        public List<clsColumn> GetColumnList()
        {
            return m_listColumn;
        }
        private void rbtnMainTbl_CheckedChanged(object sender, EventArgs e)
        {
            // Either radio button's change sets the same state; the column grid is hidden when the
            // whole table is chosen.
            m_bMainTable = rbtnMainTbl.Checked;
            dgvColShow.Visible = !m_bMainTable;
        }

        private void rbtnCustomizedTbl_CheckedChanged(object sender, EventArgs e)
        {
            m_bMainTable = !rbtnCustomizedTbl.Checked;
            dgvColShow.Visible = !m_bMainTable; 
        }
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
            this.rbtnMainTbl = new System.Windows.Forms.RadioButton();
            this.rbtnCustomizedTbl = new System.Windows.Forms.RadioButton();
            this.dgvColShow = new System.Windows.Forms.DataGridView();
            this.colName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colShow = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            this.btnNext = new System.Windows.Forms.Button();
            ((System.ComponentModel.ISupportInitialize)(this.dgvColShow)).BeginInit();
            this.SuspendLayout();
            // 
            // rbtnMainTbl
            // 
            this.rbtnMainTbl.AutoSize = true;
            this.rbtnMainTbl.Location = new System.Drawing.Point(16, 12);
            this.rbtnMainTbl.Name = "rbtnMainTbl";
            this.rbtnMainTbl.Size = new System.Drawing.Size(78, 17);
            this.rbtnMainTbl.TabIndex = 0;
            this.rbtnMainTbl.Text = "Main Table";
            this.rbtnMainTbl.UseVisualStyleBackColor = true;
            this.rbtnMainTbl.CheckedChanged += new System.EventHandler(this.rbtnMainTbl_CheckedChanged);
            // 
            // rbtnCustomizedTbl
            // 
            this.rbtnCustomizedTbl.AutoSize = true;
            this.rbtnCustomizedTbl.Checked = true;
            this.rbtnCustomizedTbl.Location = new System.Drawing.Point(121, 12);
            this.rbtnCustomizedTbl.Name = "rbtnCustomizedTbl";
            this.rbtnCustomizedTbl.Size = new System.Drawing.Size(109, 17);
            this.rbtnCustomizedTbl.TabIndex = 1;
            this.rbtnCustomizedTbl.TabStop = true;
            this.rbtnCustomizedTbl.Text = "Customized Table";
            this.rbtnCustomizedTbl.UseVisualStyleBackColor = true;
            this.rbtnCustomizedTbl.CheckedChanged += new System.EventHandler(this.rbtnCustomizedTbl_CheckedChanged);
            // 
            // dgvColShow
            // 
            this.dgvColShow.AllowUserToAddRows = false;
            this.dgvColShow.AllowUserToDeleteRows = false;
            this.dgvColShow.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvColShow.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colName,
            this.colShow});
            this.dgvColShow.Location = new System.Drawing.Point(16, 49);
            this.dgvColShow.Name = "dgvColShow";
            this.dgvColShow.RowHeadersVisible = false;
            this.dgvColShow.Size = new System.Drawing.Size(214, 290);
            this.dgvColShow.TabIndex = 2;
            // 
            // colName
            // 
            this.colName.HeaderText = "Column";
            this.colName.Name = "colName";
            this.colName.Width = 150;
            // 
            // colShow
            // 
            this.colShow.HeaderText = "Show";
            this.colShow.Name = "colShow";
            this.colShow.Width = 50;
            // 
            // btnNext
            // 
            this.btnNext.Location = new System.Drawing.Point(86, 360);
            this.btnNext.Name = "btnNext";
            this.btnNext.Size = new System.Drawing.Size(75, 23);
            this.btnNext.TabIndex = 3;
            this.btnNext.Text = "Next";
            this.btnNext.UseVisualStyleBackColor = true;
            this.btnNext.Click += new System.EventHandler(this.btnNext_Click);
            // 
            // frmSetting
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(246, 398);
            this.ControlBox = false;
            this.Controls.Add(this.btnNext);
            this.Controls.Add(this.dgvColShow);
            this.Controls.Add(this.rbtnCustomizedTbl);
            this.Controls.Add(this.rbtnMainTbl);
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmSetting";
            this.ShowIcon = false;
            this.Text = "Export to Excel Setting";
            this.Load += new System.EventHandler(this.frmSetting_Load);
            ((System.ComponentModel.ISupportInitialize)(this.dgvColShow)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
    }
}
