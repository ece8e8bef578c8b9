using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using System.Data.SqlClient;
using BRIREVEL;

namespace RenlaFen
{
    public partial class ucGeneral : UserControl
    {
        #region "---------   Fields   ---------------"
        private const int m_cImageNothing = 0;
        private const int m_cImageNotOk = 1;
        private const int m_cImageOk = 2;
        #endregion



        #region "-----------    public method   -----------------"
        /// <summary>
        /// The connection string is kept so each handler can open its own settings object against
        /// the same database.
        /// </summary>
        public ucGeneral(string strConnectionString)
        {
            InitializeComponent();
            m_strConnectionString = strConnectionString;
        }
        #endregion



        #region "------------    EventHandler ---------------"

        private void btnSave_Click(object sender, EventArgs e)
        {
            try
            {
                bool isSucsess = true;
                // m_listBackup is never filled on this path, because LoadBackUp is not called from
                // Load. With an empty list the check always passes.
                if (CheckBackupInformationIsFull())
                {
                    DraleDor.clsGeneralSetting objclsGeneralSetting = new DraleDor.clsGeneralSetting(m_strConnectionString);
                    SqlCommand objSqlCommand = new SqlCommand();

                    //معرفی سرور تلسا
                    isSucsess &= objclsGeneralSetting.UpdateStrValue_WithoutEncription("4a07c1b0-e6f4-4223-9212-528896c228b8", txtBoxTelsaServerServiceMachineName.Text, 1);
                    isSucsess &= objclsGeneralSetting.UpdateStrValue_WithoutEncription("ae2f36a3-c06e-4c30-8c31-cf4027603a55", txtBoxTelsaServerServiceMachineUsername.Text, 1);
                    isSucsess &= objclsGeneralSetting.UpdateStrValue_WithEncription("587cf996-3d69-4f79-82ed-ad6b12f5f8cd", txtBoxTelsaServerServiceMachinePassword.Text, 1);

                    //تنظیمات ثبت شده در دیتا بیس
                    isSucsess &= objclsGeneralSetting.UpdateStrValue_WithoutEncription("cde031ae-73eb-4968-932b-df12a345266a", txtBoxSQLServerName.Text, 1);
                    isSucsess &= objclsGeneralSetting.UpdateStrValue_WithoutEncription("5c8c059c-b815-4c0b-9fc2-8f2d67289dbb", txtBoxArchiveFileServer.Text, 1);
                    isSucsess &= objclsGeneralSetting.UpdateStrValue_WithoutEncription("69be0beb-c101-4c00-99f3-cb5067f0bacd", txtBoxArchiveUsername.Text, 1);
                    isSucsess &= objclsGeneralSetting.UpdateStrValue_WithEncription("342c0211-6e0d-49d4-a366-46946009584d", txtBoxArchivePassword.Text, 1);
                    isSucsess &= objclsGeneralSetting.UpdateStrValue_WithoutEncription("2b2a0262-6173-498d-aa83-bdc6980d12bd", txtBoxArchivePath.Text, 1);

                    //ValvaFen
                    isSucsess &= objclsGeneralSetting.IfExistUpdateElseInsertIntValue("cec5f7b1-ea42-4368-8be4-f04c6c2f1edb", chBoxRecycle.Checked ? 1 : 0, 1);
                    //TelsaPhonebook
                    isSucsess &= objclsGeneralSetting.IfExistUpdateElseInsertIntValue("807ad32a-f6d6-46ce-9e95-be7142fbb4ff", chBoxPhonebook.Checked ? 1 : 0, 1);
                    //TelsaEncription
                    isSucsess &= objclsGeneralSetting.IfExistUpdateElseInsertIntValue("45ba92ea-d2fd-4b8d-95db-2e11cad13573", chBoxEncryption.Checked ? 1 : 0, 1);
                    //TelsaOfflineCartable
                    isSucsess &= objclsGeneralSetting.IfExistUpdateElseInsertIntValue("c4f7c5b6-46f0-46c8-aa95-55d81db01bca", chBoxCartable.Checked ? 1 : 0, 1);
                    //TelsaIVR
                    isSucsess &= objclsGeneralSetting.IfExistUpdateElseInsertIntValue("1d25a224-a915-408b-bb08-deb2b5aa1cd8", chBoxIVRServer.Checked ? 1 : 0, 1);

                    if (isSucsess)
                    {
                        MessageBox.Show("عملیا ت ذخیره سازی با موفقیت انجام شد");

                        // Port 2021 and "telsa" must match what the server side listens for. The
                        // sleeps before sending and before disconnecting give the connection time
                        // to set up and the message time to leave. The client is made only after
                        // the success message box closes, and any failure here lands in the catch
                        // below.
                        BRIREVEL.clsTcpClient objclsTcpClient = new clsTcpClient(txtBoxArchiveFileServer.Text, 2021, "telsa", false);
                        Thread.Sleep(800);
                        objclsTcpClient.SendMsg("UpdateSetting!");


                        Thread.Sleep(800);
                        objclsTcpClient.Disconnect();
                    }
                }
                else
                {
                    MessageBox.Show("لطفا اطلاعات مربوط به پشتیبان گیری را به صورت کامل وترد نمایید");
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("بروز خطا : " + ex.Message);
            }
        }

        private void ucGeneral_Load(object sender, EventArgs e)
        {
            // Clears both status icons before loading. Index 0 of imageList1 is the neutral image,
            // and 1 and 2 are the fail and pass images.
            picBoxAuthenticateFileServer.Image = imageList1.Images[m_cImageNothing];
            picBoxAuthenticateTelsaServer.Image = imageList1.Images[m_cImageNothing];

            DraleDor.clsGeneralSetting objclsGeneralSetting = new DraleDor.clsGeneralSetting(m_strConnectionString);

            //معرفی سرور تلسا
            txtBoxTelsaServerServiceMachineName.Text = objclsGeneralSetting.GetStrValue_WithoutEncription("4a07c1b0-e6f4-4223-9212-528896c228b8", 1);
            txtBoxTelsaServerServiceMachineUsername.Text = objclsGeneralSetting.GetStrValue_WithoutEncription("ae2f36a3-c06e-4c30-8c31-cf4027603a55", 1);
            txtBoxTelsaServerServiceMachinePassword.Text = objclsGeneralSetting.GetStrValue_WithEncription("587cf996-3d69-4f79-82ed-ad6b12f5f8cd", 1);

            //تنظیمات ثبت شده در دیتا بیس
            txtBoxSQLServerName.Text = objclsGeneralSetting.GetStrValue_WithoutEncription("cde031ae-73eb-4968-932b-df12a345266a", 1);

            txtBoxArchiveFileServer.Text = objclsGeneralSetting.GetStrValue_WithoutEncription("5c8c059c-b815-4c0b-9fc2-8f2d67289dbb", 1);
            txtBoxArchiveUsername.Text = objclsGeneralSetting.GetStrValue_WithoutEncription("69be0beb-c101-4c00-99f3-cb5067f0bacd", 1);
            txtBoxArchivePassword.Text = objclsGeneralSetting.GetStrValue_WithEncription("342c0211-6e0d-49d4-a366-46946009584d", 1);
            txtBoxArchivePath.Text = objclsGeneralSetting.GetStrValue_WithoutEncription("2b2a0262-6173-498d-aa83-bdc6980d12bd", 1);

            //TelsaOfflineCartable
            chBoxCartable.Checked = (objclsGeneralSetting.GetIntValue("c4f7c5b6-46f0-46c8-aa95-55d81db01bca", 1) == 0 ? false : true);
            //TelsaEncription
            chBoxEncryption.Checked = (objclsGeneralSetting.GetIntValue("45ba92ea-d2fd-4b8d-95db-2e11cad13573", 1) == 0 ? false : true);
            //TelsaPhonebook
            chBoxPhonebook.Checked = (objclsGeneralSetting.GetIntValue("807ad32a-f6d6-46ce-9e95-be7142fbb4ff", 1) == 0 ? false : true);
            //ValvaFen
            chBoxRecycle.Checked = (objclsGeneralSetting.GetIntValue("cec5f7b1-ea42-4368-8be4-f04c6c2f1edb", 1) == 0 ? false : true);
            chBoxIVRServer.Checked = (objclsGeneralSetting.GetIntValue("1d25a224-a915-408b-bb08-deb2b5aa1cd8", 1) == 0 ? false : true);
        }

        private void btnAutenticateTelsaServer_Click(object sender, EventArgs e)
        {
            AutenticateTelsaServerClick();
        }

        private void btnOpenPathFileServer_Click(object sender, EventArgs e)
        {
            // The credentials are checked first and the folder opens only if they pass. A failed
            // check here shows its own wrong-credentials message after any connection error
            // message from Autentication.
            if (AutenticateFileServerClick())
            {
                try
                {
                    string strPath = "";
                    if (this.txtBoxArchiveFileServer.Text.ToLower().Contains("local") ||
                        this.txtBoxArchiveFileServer.Text.ToLower() == System.Environment.MachineName.ToLower())
                        strPath = txtBoxArchivePath.Text;
                    else
                        strPath = "\\\\" + this.txtBoxArchiveFileServer.Text + "\\" + this.txtBoxArchivePath.Text.Replace(":", "$");

                    System.Diagnostics.Process.Start(strPath);
                }
                catch (Exception ex)
                {
                    MessageBox.Show("بروز خطا در باز کردن مسیر" + System.Environment.NewLine + ex.Message);
                }
            }
            else
            {
                MessageBox.Show("نام کاربری و یا رمز عبور اشتباه می باشد");
            }
        }

        private void btnAutenticateFileServer_Click(object sender, EventArgs e)
        {
            AutenticateFileServerClick();
        }




        #endregion



        #region "------------    private method  -------------------"

        #region "-------------  Authenticate method ------------------"
        private bool AutenticateTelsaServerClick()
        {
            // Resets the icon and pumps messages so the neutral image is drawn before the blocking
            // authentication call.
            picBoxAuthenticateTelsaServer.Image = imageList1.Images[m_cImageNothing];
            Application.DoEvents();
            if (Autentication(txtBoxTelsaServerServiceMachineName.Text, txtBoxTelsaServerServiceMachineUsername.Text, txtBoxTelsaServerServiceMachinePassword.Text))
            {
                picBoxAuthenticateTelsaServer.Image = imageList1.Images[m_cImageOk];
                return true;
            }
            else
            {
                picBoxAuthenticateTelsaServer.Image = imageList1.Images[m_cImageNotOk];
                return false;
            }
        }

        private bool AutenticateFileServerClick()
        {
            picBoxAuthenticateFileServer.Image = imageList1.Images[m_cImageNothing];
            Application.DoEvents();
            if (Autentication(txtBoxArchiveFileServer.Text, txtBoxArchiveUsername.Text, txtBoxArchivePassword.Text))
            {
                picBoxAuthenticateFileServer.Image = imageList1.Images[m_cImageOk];
                return true;
            }
            else
            {
                picBoxAuthenticateFileServer.Image = imageList1.Images[m_cImageNotOk];
                return false;
            }

        }

        /// <summary>
        /// Returns false both when the credentials are rejected and when the check throws. In the
        /// throwing case the error is shown here, so callers get no separate error signal.
        /// </summary>
        private bool Autentication(string strDomain, string strUserName, string strPassword)
        {
            try
            {
                return PELRAVELAuthentication.clsAuthentication.IsAuthenticated(strDomain, strUserName, strPassword, true, true);
            }
            catch (Exception ex)
            {
                MessageBox.Show("بروز خطا در اتصال به سرور : " + ex.Message);
            }

            return false;
        }

        private void chBoxShowPassFileServer_CheckedChanged(object sender, EventArgs e)
        {
            // Checking the box shows the password as plain text, and unchecking it masks the
            // password again.
            txtBoxArchivePassword.UseSystemPasswordChar = !chBoxShowPassFileServer.Checked;
        }

        private void chBoxShowPassTelsaServer_CheckedChanged(object sender, EventArgs e)
        {
            txtBoxTelsaServerServiceMachinePassword.UseSystemPasswordChar = !chBoxShowPassTelsaServer.Checked;
        }
        #endregion

        #region "   Backup Method"
        private void tabCtrlBackup_Click(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// One backup entry exists for each row under the server-name key. Each row's sequence
        /// number is then used to read that entry's other five settings. A nonzero path-enable
        /// value converts to true.
        /// </summary>
        private void LoadBackUp()
        {
            DraleDor.clsGeneralSetting objclsGeneralSetting = new DraleDor.clsGeneralSetting(m_strConnectionString);

            //پشتیبان گیری
            Collection<DraleDor.clsGeneralSetting.clsRow> objsGettedValue = objclsGeneralSetting.GetAllValue("c0f6217f-e097-432b-ab6f-12260e7c6b7d");

            for (int i = 0; i < objsGettedValue.Count; i++)
            {
                ucBackup objucBackup = new ucBackup(objsGettedValue[i].m_iSequence);
                string strServerName = objclsGeneralSetting.GetStrValue_WithoutEncription("c0f6217f-e097-432b-ab6f-12260e7c6b7d", objsGettedValue[i].m_iSequence);
                string strUsername = objclsGeneralSetting.GetStrValue_WithoutEncription("e98bd5bf-e05d-4df2-aacd-6ddc67704c7e", objsGettedValue[i].m_iSequence);
                string strPassword = objclsGeneralSetting.GetStrValue_WithEncription("ad68b873-23de-4669-af39-56a85a67ba1f", objsGettedValue[i].m_iSequence);
                string strPath = objclsGeneralSetting.GetStrValue_WithoutEncription("7b2c73eb-32b2-473f-9c2e-89909d9449c5", objsGettedValue[i].m_iSequence);
                int iStatus = objclsGeneralSetting.GetIntValue("6309224e-0564-4af2-8d58-8b3ef680f5b6", objsGettedValue[i].m_iSequence);
                bool bEnablePath = Convert.ToBoolean(objclsGeneralSetting.GetIntValue("56c88168-0c93-4073-b88a-e99a0fe70b62", objsGettedValue[i].m_iSequence));
                objucBackup.SetValue(strServerName, strUsername, strPassword, bEnablePath, strPath, iStatus);
                m_listBackup.Add(objucBackup);

                this.AddBackupCtrlToTab(objucBackup);
            }
        }

        private void AddBackupCtrlToTab(ucBackup b)
        {
        }

        /// <summary>
        /// Writes the six settings of one backup entry under a shared sequence number. The sequence
        /// must be unused, since these calls create new rows rather than update existing ones.
        /// </summary>
        private bool InsertBackup(int iSequence, string strServerName, string strUserName, string strPassword, string strPath, bool bEnablePath, int iStatus)
        {
            DraleDor.clsGeneralSetting objclsGeneralSetting = new DraleDor.clsGeneralSetting(m_strConnectionString);
            bool bStatus = true;
            bStatus &= objclsGeneralSetting.NewStrSetting_WithoutEncription("c0f6217f-e097-432b-ab6f-12260e7c6b7d", strServerName, iSequence);
            bStatus &= objclsGeneralSetting.NewStrSetting_WithoutEncription("e98bd5bf-e05d-4df2-aacd-6ddc67704c7e", strUserName, iSequence);
            bStatus &= objclsGeneralSetting.NewStrSetting_WithEncription("ad68b873-23de-4669-af39-56a85a67ba1f", strPassword, iSequence);
            bStatus &= objclsGeneralSetting.NewStrSetting_WithoutEncription("7b2c73eb-32b2-473f-9c2e-89909d9449c5", strPath, iSequence);
            bStatus &= objclsGeneralSetting.NewIntSetting("56c88168-0c93-4073-b88a-e99a0fe70b62", Convert.ToInt32(bEnablePath), iSequence);
            bStatus &= objclsGeneralSetting.NewIntSetting("6309224e-0564-4af2-8d58-8b3ef680f5b6", iStatus, iSequence);
            return bStatus;
        }

        /// <summary>
        /// Overwrites every listed backup entry under its own sequence. This only updates rows, so
        /// entries need to have been inserted earlier.
        /// </summary>
        private bool UpdateAllBackup()
        {
            bool bstatus = true;
            DraleDor.clsGeneralSetting objclsGeneralSetting = new DraleDor.clsGeneralSetting(m_strConnectionString);
            for (int i = 0; i < m_listBackup.Count; i++)
            {
                ucBackup objucBackup = m_listBackup[i];
                bstatus &= objclsGeneralSetting.UpdateStrValue_WithoutEncription("c0f6217f-e097-432b-ab6f-12260e7c6b7d", objucBackup.GetServerName(), objucBackup.m_iSequence);
                bstatus &= objclsGeneralSetting.UpdateStrValue_WithoutEncription("e98bd5bf-e05d-4df2-aacd-6ddc67704c7e", objucBackup.GetUsername(), objucBackup.m_iSequence);
                bstatus &= objclsGeneralSetting.UpdateStrValue_WithEncription("ad68b873-23de-4669-af39-56a85a67ba1f", objucBackup.GetPassword(), objucBackup.m_iSequence);
                bstatus &= objclsGeneralSetting.UpdateIntValue("56c88168-0c93-4073-b88a-e99a0fe70b62", Convert.ToInt32(objucBackup.GetPathEnable()), objucBackup.m_iSequence);
                bstatus &= objclsGeneralSetting.UpdateStrValue_WithoutEncription("7b2c73eb-32b2-473f-9c2e-89909d9449c5", objucBackup.GetPath(), objucBackup.m_iSequence);
                bstatus &= objclsGeneralSetting.UpdateIntValue("6309224e-0564-4af2-8d58-8b3ef680f5b6", objucBackup.GetStatus(), objucBackup.m_iSequence);

            }
            return bstatus;
        }

        /// <summary>
        /// Only active entries, those with a nonzero status, are checked. Each one needs a server
        /// name and a username. It needs a path only when the path is enabled.
        /// </summary>
        private bool CheckBackupInformationIsFull()
        {
            bool bStatus = true;
            for (int i = 0; i < m_listBackup.Count; i++)
            {
                if (m_listBackup[i].GetStatus() != 0)
                {
                    bStatus &= (m_listBackup[i].GetServerName().Length > 0);
                    bStatus &= (m_listBackup[i].GetUsername().Length > 0);
                    bStatus &= ((m_listBackup[i].GetPathEnable() && m_listBackup[i].GetPath().Length > 0) || !m_listBackup[i].GetPathEnable());
                }
            }
            return bStatus;
        }
        #endregion

        private void txtBoxTelsaServerServiceMachineName_TextChanged(object sender, EventArgs e)
        {
            txtBoxTelsaServerServiceMachineUsername.Text = txtBoxTelsaServerServiceMachineName.Text + "\\" + txtBoxTelsaServerServiceMachineUsername.Text.Substring(txtBoxTelsaServerServiceMachineUsername.Text.LastIndexOf('\\') + 1);
        }
        #endregion

        #region "-------------------  private Field -----------------"
        private string m_strConnectionString = "";
        private List<ucBackup> m_listBackup = new List<ucBackup>();
        #endregion

    }
}
