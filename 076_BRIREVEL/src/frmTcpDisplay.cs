using System;
using System.Windows.Forms;

namespace BRIREVEL
{
    public partial class frmTcpDisplay : Form
    {
        public frmTcpDisplay( string strServer, int iPortNo,ucTcpDisplay.eType t,string strProgramName, string strPassword )
        {
            InitializeComponent();
            this.ucTcpDisplay1.SetProperty(strProgramName, strServer, iPortNo, strPassword, t);
            this.Text = strProgramName;
        }

        private void ucTcpDisplay1_Load(object sender, EventArgs e)
        {

        }

        private void frmTcpDisplay_FormClosing(object sender, FormClosingEventArgs e)
        {
            this.ucTcpDisplay1.Disconnect();
        }

    }
}
