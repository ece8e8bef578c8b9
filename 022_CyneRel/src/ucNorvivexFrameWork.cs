using System;
using System.Windows.Forms;

namespace CyneRel
{
    /// <summary>
    /// The framework table NorvivexFrameWork (TelsaFrameWork in the database): its rows in a grid, read again with Refresh.
    /// </summary>
    public class ucNorvivexFrameWork : UserControl
    {
        private string m_strConnectionString = "";
        private Button btnRefresh = new Button();
        private DataGridView dgvResult = new DataGridView();
        private Label lblResult = new Label();

        public ucNorvivexFrameWork(string strConnectionString)
        {
            m_strConnectionString = strConnectionString;

            btnRefresh.Text = "Refresh";
            ucCallCenterMsg.AddControls(this, btnRefresh, dgvResult, lblResult);

            btnRefresh.Click += new EventHandler(btnRefresh_Click);
            btnRefresh_Click(this, EventArgs.Empty);
        }

        private void btnRefresh_Click(object sender, EventArgs e)
        {
            ucCallCenterMsg.ShowQuery(m_strConnectionString, "select * from [dbo].[TelsaFrameWork] order by MasterPointer, [Order]", dgvResult, lblResult);
        }
    }
}
