using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Windows.Forms;

namespace TFUITable
{
    /// <summary>
    /// Shows the rows of one table that the framework describes: its columns, captions and order
    /// come from the framework tree; the tables that refer to it get a button each, which opens
    /// their rows of the current row; the rows go to Excel or to the printer, and a row is added
    /// through one ucItem per column.
    /// </summary>
    public class ucTable : UserControl
    {
        private ToolStrip tsMain;
        private ToolStripButton tsbRefresh;
        private ToolStripButton tsbAdd;
        private ToolStripButton tsbSave;
        private ToolStripButton tsbExcel;
        private ToolStripButton tsbPrint;
        private SplitContainer splitMain;
        private DataGridView dgvTable;
        private FlowLayoutPanel flpItems;
        private ucAllFKButton ucFKButtons;

        public delegate void delOpenTableHandler(clsInput input, string strTableUIName, object objWhereValue);
        /// <summary>Raised by a button of a referring table: its rows whose key columns hold the current row's value.</summary>
        public event delOpenTableHandler m_eventOpenTable;

        private string m_strConnectionString;
        private clsInput m_Input;
        private object m_objWhereValue;
        public string m_strTableName = "";
        public string m_strTableUIName = "";
        public List<clsColumn> m_listColumn = new List<clsColumn>();
        public DataTable m_dt = new DataTable();
        private clsExportToExcel m_Export;

        /// <summary>The input's condition may name @p0, which then takes objWhereValue.</summary>
        public ucTable(string strConnectionString, clsInput input, object objWhereValue = null)
        {
            InitializeComponent();
            m_strConnectionString = strConnectionString;
            m_Input = input;
            m_objWhereValue = objWhereValue;

            clsTFMng tf = new clsTFMng(strConnectionString);
            m_strTableName = tf.GetData(input.m_strTableId);
            m_strTableUIName = tf.GetUIData(input.m_strTableId);
            m_listColumn = tf.GetAllColumn(input.m_strTableId, true);
            tsbAdd.Visible = tf.IsAddableByUser(input.m_strTableId);
            tf.Close();

            foreach (clsColumn c in m_listColumn)
                foreach (clsColumn fk in c.m_listAllFKFromThisColumn ?? new List<clsColumn>())
                    ucFKButtons.AddFKButton(c, fk.m_strTableId, fk.m_strTableName, fk.m_strTableUIName, fk);
            RefreshTable();
        }

        public bool RefreshTable()
        {
            string strSql = "select * from [" + m_strTableName + "]";
            if (m_Input.m_strWhere.Length > 0)
                strSql += " where " + m_Input.m_strWhere;
            string strOrder = string.Join(", ", m_listColumn.Where(c => c.m_bOrderByAsc || c.m_bOrderByDesc)
                .Select(c => "[" + c.m_strName + "]" + (c.m_bOrderByDesc ? " desc" : "")));
            if (strOrder.Length > 0)
                strSql += " order by " + strOrder;
            try
            {
                DataTable dt = new DataTable();
                using (SqlDataAdapter da = new SqlDataAdapter(strSql, m_strConnectionString))
                {
                    if (m_objWhereValue != null)
                        da.SelectCommand.Parameters.AddWithValue("@p0", m_objWhereValue);
                    da.Fill(dt);
                }
                m_dt = dt;
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, m_strTableUIName, MessageBoxButtons.OK, MessageBoxIcon.Error);
                return false;
            }
            dgvTable.DataSource = m_dt;
            foreach (clsColumn c in m_listColumn)
            {
                DataGridViewColumn col = dgvTable.Columns[c.m_strName];
                if (col == null)
                    continue;
                col.HeaderText = c.m_strUIName.Length > 0 ? c.m_strUIName : c.m_strName;
                col.Visible = c.m_bShowInTableByUser;
                col.ReadOnly = true;
                c.m_iIndexInDgv = col.Index;
            }
            return true;
        }

        /// <summary>Shows an empty editor for each column; Save then inserts the row.</summary>
        private void tsbAdd_Click(object sender, EventArgs e)
        {
            flpItems.Controls.Clear();
            foreach (clsColumn c in m_listColumn.Where(c => !c.m_bIdentity))
                flpItems.Controls.Add(new ucItem(m_strConnectionString, c, false, false, c.m_strDefaultValue ?? ""));
            splitMain.Panel2Collapsed = false;
            tsbSave.Visible = true;
        }

        public bool SaveNewRow()
        {
            List<ucItem> listItem = flpItems.Controls.OfType<ucItem>().ToList();
            string strSql = "insert into [" + m_strTableName + "] (" + string.Join(", ", listItem.Select(i => "[" + i.m_Column.m_strName + "]"))
                + ") values (" + string.Join(", ", listItem.Select((i, n) => "@v" + n)) + ")";
            try
            {
                using (SqlConnection cn = new SqlConnection(m_strConnectionString))
                using (SqlCommand cmd = new SqlCommand(strSql, cn))
                {
                    for (int n = 0; n < listItem.Count; n++)
                    {
                        string strValue = listItem[n].GetItem();
                        cmd.Parameters.AddWithValue("@v" + n, strValue.Length == 0 && listItem[n].m_Column.m_bNullable ? (object)DBNull.Value : strValue);
                    }
                    cn.Open();
                    cmd.ExecuteNonQuery();
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, m_strTableUIName, MessageBoxButtons.OK, MessageBoxIcon.Error);
                return false;
            }
            flpItems.Controls.Clear();
            splitMain.Panel2Collapsed = true;
            tsbSave.Visible = false;
            return RefreshTable();
        }

        private void ucFKButtons_m_eventButtonClick(clsColumn colRef, string strTableID, string strTableName, List<clsColumn> listcolFK)
        {
            if (dgvTable.CurrentRow == null || m_eventOpenTable == null)
                return;
            object objValue = ((DataRowView)dgvTable.CurrentRow.DataBoundItem)[colRef.m_strName];
            string strWhere = string.Join(" or ", listcolFK.Select(c => "[" + c.m_strName + "] = @p0"));
            m_eventOpenTable(new clsInput(strTableID, strWhere), listcolFK[0].m_strTableUIName, objValue);
        }

        public void ExportToExcel(string strExcelPath)
        {
            m_Export = new clsExportToExcel();
            m_Export.ExportDataTable(m_listColumn, m_dt, strExcelPath, 0, m_dt.Rows.Count);
        }

        private void tsbExcel_Click(object sender, EventArgs e)
        {
            SaveFileDialog dlg = new SaveFileDialog();
            dlg.Filter = "Excel (*.xlsx)|*.xlsx";
            dlg.FileName = m_strTableName;
            if (dlg.ShowDialog() == DialogResult.OK)
                ExportToExcel(dlg.FileName);
        }

        private void tsbPrint_Click(object sender, EventArgs e)
        {
            new clsPrint().Print(m_listColumn, m_dt, 0, m_dt.Rows.Count, m_strTableUIName, dgvTable.Font);
        }

        private void InitializeComponent()
        {
            this.tsMain = new ToolStrip();
            this.tsbRefresh = new ToolStripButton("", global::TFUITable.Properties.Resources.RepeatHS, (s, e) => RefreshTable());
            this.tsbAdd = new ToolStripButton("", global::TFUITable.Properties.Resources.TableHS, tsbAdd_Click);
            this.tsbSave = new ToolStripButton("", global::TFUITable.Properties.Resources.Tick, (s, e) => SaveNewRow());
            this.tsbExcel = new ToolStripButton("", global::TFUITable.Properties.Resources.xl, tsbExcel_Click);
            this.tsbPrint = new ToolStripButton("", global::TFUITable.Properties.Resources.PrintPreviewHS, tsbPrint_Click);
            this.splitMain = new SplitContainer();
            this.dgvTable = new DataGridView();
            this.flpItems = new FlowLayoutPanel();
            this.ucFKButtons = new ucAllFKButton();
            this.tsbRefresh.Name = "tsbRefresh";
            this.tsbAdd.Name = "tsbAdd";
            this.tsbSave.Name = "tsbSave";
            this.tsbSave.Visible = false;
            this.tsbExcel.Name = "tsbExcel";
            this.tsbPrint.Name = "tsbPrint";
            this.tsMain.Items.AddRange(new ToolStripItem[] { tsbRefresh, tsbAdd, tsbSave, tsbExcel, tsbPrint });
            this.dgvTable.Name = "dgvTable";
            this.dgvTable.Dock = DockStyle.Fill;
            this.dgvTable.AllowUserToAddRows = false;
            this.dgvTable.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            this.flpItems.Name = "flpItems";
            this.flpItems.Dock = DockStyle.Fill;
            this.flpItems.AutoScroll = true;
            this.splitMain.Dock = DockStyle.Fill;
            this.splitMain.Orientation = Orientation.Horizontal;
            this.splitMain.Panel1.Controls.Add(this.dgvTable);
            this.splitMain.Panel2.Controls.Add(this.flpItems);
            this.splitMain.Panel2Collapsed = true;
            this.ucFKButtons.Dock = DockStyle.Right;
            this.ucFKButtons.Width = 130;
            this.ucFKButtons.m_eventButtonClick += ucFKButtons_m_eventButtonClick;
            this.Controls.Add(this.splitMain);
            this.Controls.Add(this.ucFKButtons);
            this.Controls.Add(this.tsMain);
            this.Name = "ucTable";
            this.Size = new System.Drawing.Size(640, 400);
        }
    }
}
