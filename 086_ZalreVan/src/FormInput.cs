using System;
using System.Data;
using System.Windows.Forms;

namespace NorvivexProductSelect.frm
{
    /// <summary>
    /// The product input window of the invoice: the user picks products (tblIMS_GroupComponentProduct)
    /// with serial, count, price and discount, and the lines are written back into the invoice grid.
    /// </summary>
    public class FormInput : Form
    {
        private readonly DataGridView m_grid = new DataGridView { Dock = DockStyle.Fill, RightToLeft = RightToLeft.Yes };
        private readonly DataGridViewComboBoxColumn m_colName = new DataGridViewComboBoxColumn { HeaderText = "نام کالا" };

        public FormInput(string strConnectionString)
        {
            Text = "انتخاب کالا";
            m_grid.Columns.Add(m_colName);
            foreach (string h in new[] { "شماره سریال", "تعداد", "قیمت", "تخفیف", "گارانتی", "توضیحات" })
                m_grid.Columns.Add(new DataGridViewTextBoxColumn { HeaderText = h });
            Button ok = new Button { Text = "تایید", DialogResult = DialogResult.OK, Dock = DockStyle.Bottom };
            Controls.Add(m_grid);
            Controls.Add(ok);
            AcceptButton = ok;
        }

        /// <summary>Shows the lines of rows for editing; on OK writes them back (name, serial, count, price, discount, warranty, comment, product id).</summary>
        public bool EditRows(DataGridViewRowCollection rows, DataTable products)
        {
            m_colName.Items.Clear();
            foreach (DataRow p in products.Rows)
                m_colName.Items.Add(p["chName"].ToString());
            m_grid.Rows.Clear();
            foreach (DataGridViewRow r in rows)
                m_grid.Rows.Add(r.Cells[0].Value, r.Cells[1].Value, r.Cells[2].Value, r.Cells[3].Value, r.Cells[4].Value, r.Cells[8].Value, r.Cells[9].Value);
            if (ShowDialog() != DialogResult.OK)
                return false;
            rows.Clear();
            foreach (DataGridViewRow r in m_grid.Rows)
            {
                if (r.IsNewRow || r.Cells[0].Value == null)
                    continue;
                DataRow[] p = products.Select("chName = '" + r.Cells[0].Value.ToString().Replace("'", "''") + "'");
                rows.Add(r.Cells[0].Value, r.Cells[1].Value, r.Cells[2].Value ?? "1", r.Cells[3].Value ?? "0", r.Cells[4].Value ?? "0",
                    null, null, null, r.Cells[5].Value, r.Cells[6].Value, p[0][0], false, null, null);
            }
            return true;
        }
    }
}
