/*
 * Edits one backup server entry: its status, server name, username, password and an optional path.
 * Callers fill the fields through SetValue or SetDefualtValue and read them back through the Get
 * methods. The Authenticate and Open Path buttons both call AuthenticateBackUpServerClick, which
 * checks the credentials and shows the result as an icon from imageList1. Ticking the path box
 * fills an empty path with a default folder, and editing the server name rewrites the server part
 * of the username.
 */
using System;
using System.Linq;
using System.Windows.Forms;

namespace RenlaFen
{
    public partial class ucBackup : UserControl
    {
        /// <summary>
        /// Indices into imageList1, whose images are keyed in this order in InitializeComponent.
        /// </summary>
        const int m_cImageNothing = 0;
        const int m_cImageNotOk = 1;
        const int m_cImageOk = 2;

        /// <summary>
        /// These match the item order of cmbBoxStatus, so SetValue's iStatus and GetStatus's result
        /// are these positions.
        /// </summary>
        public const int m_cNotActive  = 0;
        public const int m_cActive     = 1;
        public const int m_cReserved   = 2;

        /// <summary>
        /// Stored by the constructor for callers and not read anywhere in this control.
        /// </summary>
        public int m_iSequence = 0;

        public ucBackup(int iSequence)
        {
            this.InitializeComponent();

            // Shows the neutral icon until the first authentication attempt.
            picBoxAuthenticateBackupServer.Image = imageList1.Images[m_cImageNothing];
            this.m_iSequence = iSequence;
        }

        public void SetDefualtValue(int iStatus)
        {
            this.SetValue(System.Environment.MachineName, System.Environment.MachineName + "\\Administrator", "1", false, "", iStatus);
        }
        public void SetValue(string strServerName, string strUserName, string strPassword, bool bPathEnable, string strPath, int iStatus)
        {
            // SelectedIndex throws ArgumentOutOfRangeException for a status outside -1 to 2.
            cmbBoxStatus.SelectedIndex = iStatus;
            txtBoxBackupServer.Text = strServerName;
            // Must follow the server assignment, because changing the server text raises
            // TextChanged, which rebuilds the username.
            txtBoxBackupUsername.Text = strUserName;
            txtBoxBackupPassword.Text = strPassword;

            txtBoxBackupPath.Text = strPath;
            // This raises CheckedChanged only if the value changes, which can fill an empty path
            // with the default. Enabled is set explicitly because the handler does not run when
            // the value is unchanged.
            chBoxBackupPathEnable.Checked = bPathEnable;
            txtBoxBackupPath.Enabled = bPathEnable;
        }

        private bool Autentication(string strDomain, string strUserName, string strPassword)
        {
            bool bResult = false;
            try
            {
                bResult = PELRAVELAuthentication.clsAuthentication.IsAuthenticated(strDomain, strUserName, strPassword, true, true);
            }
            catch (Exception ex)
            {
                MessageBox.Show("Error in Checking : " + ex.Message);
                bResult = false;
            }
            return bResult;
        }
        private bool AuthenticateBackUpServerClick()
        {
            picBoxAuthenticateBackupServer.Image = imageList1.Images[m_cImageNothing];
            // DoEvents lets the neutral icon repaint before the blocking credential check runs on
            // the UI thread.
            System.Windows.Forms.Application.DoEvents();

            if (Autentication(txtBoxBackupServer.Text, txtBoxBackupUsername.Text, txtBoxBackupPassword.Text))
            {
                picBoxAuthenticateBackupServer.Image = imageList1.Images[m_cImageOk];
                return true;
            }
            else
            {
                picBoxAuthenticateBackupServer.Image = imageList1.Images[m_cImageNotOk];
                return false;
            }
        }
        private void btnAuthenticateBackupServer_Click(object sender, EventArgs e)
        {
            this.AuthenticateBackUpServerClick();
        }

        public string GetServerName()
        {
            return txtBoxBackupServer.Text;
        }
        public string GetUsername()
        {
            return txtBoxBackupUsername.Text;
        }
        public string GetPassword()
        {
            return txtBoxBackupPassword.Text;
        }
        public string GetPath()
        {
            return txtBoxBackupPath.Text;
        }
        public bool GetPathEnable()
        {
            return chBoxBackupPathEnable.Checked;
        }
        public int GetStatus()
        {
            return cmbBoxStatus.SelectedIndex;
        }

        private string GetDefaultPath()
        {
            try
            {
                String strDefaultDrive = "";

                System.IO.DriveInfo[] drives = System.IO.DriveInfo.GetDrives();
                // Scans the drives from last to first, so the last listed fixed drive that meets
                // the free-space threshold wins. For example, if both C: and D: qualify, D:\ is
                // chosen.
                for (int iCntr = drives.Count() - 1; iCntr >= 0; iCntr--)
                    if (drives[iCntr].DriveType == System.IO.DriveType.Fixed)
                        if (drives[iCntr].AvailableFreeSpace >= 9000000000)
                        {
                            strDefaultDrive = drives[iCntr].Name;
                            break;
                        }
                if (strDefaultDrive.Length == 0)
                    strDefaultDrive = "D:\\";

                strDefaultDrive += "ElriRix\\NorvivexBackup\\";

                // Any failure here, such as a missing fallback drive, ends in the catch and
                // returns an empty path.
                if (!System.IO.Directory.Exists(strDefaultDrive))
                    System.IO.Directory.CreateDirectory(strDefaultDrive);

                return strDefaultDrive;
            }
            catch (Exception)
            {
                return "";
            }
        }

        private void chBoxBackupPathEnable_CheckedChanged(object sender, EventArgs e)
        {
            txtBoxBackupPath.Enabled = chBoxBackupPathEnable.Checked;

            // Only an empty path is filled; unticking the box keeps the text.
            if (txtBoxBackupPath.Text.Length == 0)
                txtBoxBackupPath.Text = GetDefaultPath();
        }

        private void btnOpenPath_Click(object sender, EventArgs e)
        {
            if (AuthenticateBackUpServerClick())
            {
                String strPath = "";
                // A server name that contains "local" anywhere, or equals this machine's name in
                // any case, uses the path as typed. Otherwise a UNC path is built: server "srv1"
                // with path "Backup" gives \\srv1\Backup.
                if ((txtBoxBackupServer.Text.ToLower().Contains("local")) || (txtBoxBackupServer.Text.ToLower() == System.Environment.MachineName.ToLower()))
                    strPath = txtBoxBackupPath.Text;
                else
                    strPath = @"\\" + txtBoxBackupServer.Text + @"\" + txtBoxBackupPath.Text;
                try
                {
                    System.Diagnostics.Process.Start(strPath);
                }
                catch (Exception ex)
                {
                    MessageBox.Show("بروز خطا در باز کردن مسیر" + System.Environment.NewLine + ex.Message);
                }
            }
            else
            {
                // Shown whenever authentication fails, including after the error box from
                // Autentication.
                MessageBox.Show("نام کاربری و یا رمز عبور اشتباه می باشد");
            }
        }

        private void txtBoxBackupServer_TextChanged(object sender, EventArgs e)
        {
            string strUserName = txtBoxBackupUsername.Text;
            // Keeps only the text after the last backslash: "OLD\admin" with server "SRV" becomes
            // "SRV\admin". Text without a backslash is kept whole.
            int iIndex = strUserName.LastIndexOf('\\');
            if (iIndex >= 0)
                strUserName = strUserName.Substring(iIndex + 1);
            txtBoxBackupUsername.Text = txtBoxBackupServer.Text + @"\" + strUserName;
        }
    }
}
