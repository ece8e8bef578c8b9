using System.Collections.Generic;
using System.Windows.Forms;

namespace TFUITable
{
    /// <summary>
    /// The framework's table screen: one tab a table, a ucTable each; a referring table opened
    /// from a ucTable's button gets a tab of its own.
    /// </summary>
    public class frmShowTable : Form
    {
        private TabControl tabTables;
        private string m_strConnectionString;

        public frmShowTable(string strConnectionString, List<clsInput> listInput)
        {
            m_strConnectionString = strConnectionString;
            this.tabTables = new TabControl();
            this.tabTables.Name = "tabTables";
            this.tabTables.Dock = DockStyle.Fill;
            this.Controls.Add(this.tabTables);
            this.Name = "frmShowTable";
            this.Size = new System.Drawing.Size(800, 500);
            this.StartPosition = FormStartPosition.CenterScreen;
            foreach (clsInput input in listInput)
                AddTable(input, null);
            if (tabTables.TabCount > 0)
                this.Text = tabTables.TabPages[0].Text;
        }

        private void AddTable(clsInput input, object objWhereValue)
        {
            ucTable uc = new ucTable(m_strConnectionString, input, objWhereValue);
            uc.Dock = DockStyle.Fill;
            uc.m_eventOpenTable += (i, strTableUIName, objValue) => AddTable(i, objValue);
            TabPage page = new TabPage(uc.m_strTableUIName);
            page.Controls.Add(uc);
            tabTables.TabPages.Add(page);
            tabTables.SelectedTab = page;
        }
    }
}
