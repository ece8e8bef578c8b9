using System;
using System.Windows.Forms;

namespace BRIREVEL
{
    /// <summary>
    /// Shows the lines of a TCP connection: as a client of strServer:iPortNo, or as a server on
    /// iPortNo that shows what its clients send. A line typed in the box below is sent on Enter.
    /// </summary>
    public class ucTcpDisplay : UserControl
    {
        public enum eType { eClient, eServer };

        private TextBox m_txtDisplay = new TextBox();
        private TextBox m_txtSend = new TextBox();
        private clsTcpClient m_TcpClient;
        private clsTcpServer m_TcpServer;

        public ucTcpDisplay()
        {
            m_txtDisplay.Multiline = true;
            m_txtDisplay.ReadOnly = true;
            m_txtDisplay.ScrollBars = ScrollBars.Vertical;
            m_txtDisplay.Dock = DockStyle.Fill;
            m_txtSend.Dock = DockStyle.Bottom;
            m_txtSend.KeyDown += m_txtSend_KeyDown;
            this.Controls.Add(m_txtDisplay);
            this.Controls.Add(m_txtSend);
        }

        public void SetProperty(string strProgramName, string strServer, int iPortNo, string strPassword, eType t)
        {
            CreateHandle(); // lines that arrive before the window is shown are then handed to this thread
            if (t == eType.eServer)
            {
                m_TcpServer = new clsTcpServer(iPortNo, strProgramName, strPassword);
                m_TcpServer.m_eventReceived += (c, strMsg) => AddLine(c.m_strIP + " : " + strMsg);
            }
            else
            {
                m_TcpClient = new clsTcpClient(strServer, iPortNo, strPassword);
                m_TcpClient.m_eventReceived += AddLine;
            }
        }

        private void m_txtSend_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode != Keys.Enter) return;
            if (m_TcpClient != null) m_TcpClient.SendMsg(m_txtSend.Text);
            if (m_TcpServer != null) m_TcpServer.SendMsgToAllAuthenticationClient(m_txtSend.Text);
            AddLine("> " + m_txtSend.Text);
            m_txtSend.Clear();
        }

        private void AddLine(string strMsg)
        {
            if (this.InvokeRequired)
            {
                this.BeginInvoke(new Action<string>(AddLine), strMsg);
                return;
            }
            m_txtDisplay.AppendText(strMsg + Environment.NewLine);
        }

        public void Disconnect()
        {
            if (m_TcpClient != null) m_TcpClient.Disconnect();
            if (m_TcpServer != null) m_TcpServer.CloseTcpConnection();
        }
    }
}
