/*
 * Shows and edits one TCP connection: computer name, server IP, port, password and an active flag,
 * with the connection fields in a panel that is enabled only while the active box is checked.
 * ucSetting reads the fields through the getters and uses the public record id and sequence to
 * address the stored settings.
 */
using System;
using System.Windows.Forms;

namespace RalmeTro
{
    public partial class ucTcp : UserControl
    {
        public int m_iSequence = 0;
        public string m_strRecordId = "";

        public ucTcp(string strComputerName, bool bIsActive, int iSequence, string strRecordId, string strIp, string strPort, string strPassword)
        {
            InitializeComponent();
            this.m_iSequence = iSequence;
            this.m_strRecordId = strRecordId;
            if (strIp.Length != 0)
            {
                txtBoxServer.Text = strIp;
            }
            this.txtBoxComputer.Text = strComputerName;
            this.txtBoxPort.Text = strPort;
            this.txtBoxPassword.Text = strPassword;
            this.chBoxIsActive.Checked = bIsActive;
            // Set here as well, because CheckedChanged does not fire when Checked is set to false
            // while it is already false.
            panel1.Enabled = this.chBoxIsActive.Checked;
        }
        public string GetComputerName()
        {
            return this.txtBoxComputer.Text;
        }
        public string GetServerIP()
        {
            return this.txtBoxServer.Text;
        }
        /// <summary>
        /// Any text that does not parse as an Int32, for example an empty string or abc, gives 0.
        /// </summary>
        public int GetPort()
        {
            try
            {
                return Convert.ToInt32(this.txtBoxPort.Text);
            }
            catch
            {
                return 0;
            }
        }
        public string GetPassword()
        {
            return this.txtBoxPassword.Text;
        }
        public int GetIsActive()
        {
            return this.chBoxIsActive.Checked?1:0;
        }

        /// <summary>
        /// Empty text is allowed. Text like abc, or a value outside the Int32 range, shows a
        /// message and resets the box to 0, which raises this handler again and then passes.
        /// </summary>
        private void txtBoxPort_TextChanged(object sender, EventArgs e)
        {
            if (this.txtBoxPort.Text.Length != 0)
            {
                try
                {
                    Convert.ToInt32(this.txtBoxPort.Text);
                }
                catch
                {
                    MessageBox.Show("Incorrect format for Port Number!");
                    this.txtBoxPort.Text="0";
                }
            }
        }

        private void chBoxIsActive_CheckedChanged(object sender, EventArgs e)
        {
            panel1.Enabled = this.chBoxIsActive.Checked;
        }
    }
}
