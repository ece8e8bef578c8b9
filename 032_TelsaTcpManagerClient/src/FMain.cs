using System;
using System.Collections.Generic;
using System.Windows.Forms;

namespace TelsaTcpManagerClient
{
    /// <summary>
    /// Lists each project's server and TCP ports; a double-click (or Connect) opens that port's
    /// console.
    /// </summary>
    class FMain : Form
    {
        private ListView lvPorts = new ListView();
        private Button btnConnect = new Button();

        public FMain(List<CProject> listProject)
        {
            Text = "Tcp Manager";
            Width = 500;
            Height = 400;
            lvPorts.Name = "lvPorts";
            lvPorts.Dock = DockStyle.Fill;
            lvPorts.View = View.Details;
            lvPorts.FullRowSelect = true;
            lvPorts.MultiSelect = false;
            lvPorts.Columns.Add("Server", 150);
            lvPorts.Columns.Add("Project", 200);
            lvPorts.Columns.Add("Port", 80);
            btnConnect.Name = "btnConnect";
            btnConnect.Text = "Connect";
            btnConnect.Dock = DockStyle.Bottom;
            Controls.Add(lvPorts);
            Controls.Add(btnConnect);

            foreach (CProject project in listProject)
                foreach (int iPort in project.m_listActivePort)
                    lvPorts.Items.Add(new ListViewItem(new string[] { project.m_strServerName, project.m_strProjectName, iPort.ToString() }));

            lvPorts.DoubleClick += new EventHandler(btnConnect_Click);
            btnConnect.Click += new EventHandler(btnConnect_Click);
        }

        private void btnConnect_Click(object sender, EventArgs e)
        {
            if (lvPorts.SelectedItems.Count == 0)
                return;
            ListViewItem item = lvPorts.SelectedItems[0];
            new BRIREVEL.frmTcpDisplay(item.SubItems[0].Text, Convert.ToInt32(item.SubItems[2].Text), BRIREVEL.ucTcpDisplay.eType.eClient, item.SubItems[1].Text, "<tcp-password>").Show();
        }
    }
}
