using System;
using System.Collections.ObjectModel;
using System.Windows.Forms;

namespace TFUITools.LanguageManager
{
    // Named by clsUsed and clsDelete; its texts stand in the forms of this part.
}

namespace TFUITools
{
    /// <summary>
    /// Lists the rows found by clsUsed/clsDelete (table, key, referencing column, shown value).
    /// bShowOnly: the list is only shown; otherwise the user confirms the cascade delete
    /// (m_bDelete). A double click on a row raises m_eventSelectItem with that row's key.
    /// </summary>
    public class frmShowListAndDelete : Form
    {
        public delegate void SelectItemHandler(string strTFId);
        public event SelectItemHandler m_eventSelectItem;
        public bool m_bDelete = false;
        private string m_strConnectionString;
        private Collection<clsUsed.clsItem> m_arrItem = new Collection<clsUsed.clsItem>();
        private ListView lv = new ListView { Dock = DockStyle.Fill, View = View.Details, FullRowSelect = true };

        public frmShowListAndDelete(bool bShowOnly, string strConnectionString)
        {
            m_strConnectionString = strConnectionString;
            Text = bShowOnly ? "Used" : "Delete";
            ClientSize = new System.Drawing.Size(640, 320);
            StartPosition = FormStartPosition.CenterScreen;
            foreach (string s in new[] { "Database", "Table", "Column", "Value", "FK Column", "Show" })
                lv.Columns.Add(s, 100);
            lv.DoubleClick += lv_DoubleClick;
            Controls.Add(lv);
            FlowLayoutPanel pnl = new FlowLayoutPanel { Dock = DockStyle.Bottom, Height = 32, FlowDirection = FlowDirection.RightToLeft };
            Button btnClose = new Button { Text = bShowOnly ? "OK" : "Cancel", DialogResult = DialogResult.Cancel };
            pnl.Controls.Add(btnClose);
            if (!bShowOnly)
            {
                Button btnDelete = new Button { Text = "Delete All", DialogResult = DialogResult.OK };
                btnDelete.Click += (s, e) => m_bDelete = true;
                pnl.Controls.Add(btnDelete);
            }
            Controls.Add(pnl);
        }

        public void InitArray(Collection<clsUsed.clsItem> arrItem)
        {
            m_arrItem = arrItem;
            lv.Items.Clear();
            foreach (clsUsed.clsItem i in arrItem)
                lv.Items.Add(new ListViewItem(new[] { i.m_strDatabaseName, i.m_strTableName, i.m_strColumnName, i.m_strPKValue, i.m_strFKColumnName, i.m_strFKColumnShowName }));
        }

        private void lv_DoubleClick(object sender, EventArgs e)
        {
            if (lv.SelectedIndices.Count == 1 && m_eventSelectItem != null)
                m_eventSelectItem(m_arrItem[lv.SelectedIndices[0]].m_strPKValue.Trim('\''));
        }
    }
}
