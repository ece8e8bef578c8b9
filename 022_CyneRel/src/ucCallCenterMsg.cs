using System;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using BRADATEC;

namespace CyneRel
{
    /// <summary>
    /// The raw call-centre messages: pick a CallCenterMessage_ table and its rows, filtered by the
    /// caller's condition, fill the grid.
    /// </summary>
    public class ucCallCenterMsg : UserControl
    {
        private string m_strConnectionString = "";
        private string m_strWhere = "";
        private ComboBox cmbBoxTables = new ComboBox();
        private DataGridView dgvResult = new DataGridView();
        private Label lblResult = new Label();

        public ucCallCenterMsg(string strConnectionString, string strWhereCondition)
        {
            m_strConnectionString = strConnectionString;
            m_strWhere = strWhereCondition.Trim();

            cmbBoxTables.DropDownStyle = ComboBoxStyle.DropDownList;
            AddControls(this, cmbBoxTables, dgvResult, lblResult);

            cmbBoxTables.SelectedIndexChanged += new EventHandler(cmbBoxTables_SelectedIndexChanged);
            DataTable dtTables = new DataTable();
            string strError = "";
            if (clsGeneralTools.FillDataTable(m_strConnectionString, " select * from  sys.tables where name like 'CallCenterMessage_%'", ref dtTables, ref strError))
            {
                cmbBoxTables.Items.AddRange(dtTables.AsEnumerable().Select(row => row["name"].ToString()).ToArray());
                if (cmbBoxTables.Items.Count > 0)
                    cmbBoxTables.SelectedIndex = cmbBoxTables.Items.Count - 1;
            }
        }

        private void cmbBoxTables_SelectedIndexChanged(object sender, EventArgs e)
        {
            ShowQuery(m_strConnectionString, "select * from [dbo].[" + cmbBoxTables.Text + "]" + (m_strWhere.Length > 0 ? " WHERE " + m_strWhere : ""), dgvResult, lblResult);
        }

        /// <summary>
        /// ctrlTop above, the grid filling the rest, the result line below.
        /// </summary>
        internal static void AddControls(UserControl uc, Control ctrlTop, DataGridView dgvResult, Label lblResult)
        {
            ctrlTop.Dock = DockStyle.Top;
            lblResult.Name = "lblResult";
            lblResult.Dock = DockStyle.Bottom;
            dgvResult.Name = "dgvResult";
            dgvResult.Dock = DockStyle.Fill;
            dgvResult.ReadOnly = true;
            uc.Controls.Add(dgvResult);
            uc.Controls.Add(ctrlTop);
            uc.Controls.Add(lblResult);
        }

        internal static void ShowQuery(string strConnectionString, string strQuery, DataGridView dgvResult, Label lblResult)
        {
            DataTable dtResult = new DataTable();
            string strError = "";
            if (clsGeneralTools.FillDataTable(strConnectionString, strQuery, ref dtResult, ref strError))
            {
                lblResult.ForeColor = Color.Green;
                lblResult.Text = "Is done Successfully. Count : " + dtResult.Rows.Count.ToString();
                dgvResult.DataSource = dtResult;
            }
            else
            {
                lblResult.ForeColor = Color.Red;
                lblResult.Text = "Error, " + strError;
            }
        }
    }
}
