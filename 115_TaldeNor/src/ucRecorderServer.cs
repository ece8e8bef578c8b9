/*
 * Provides a WinForms control that edits one recorder server: its name, the IP addresses resolved
 * from that name, and a grid of recording paths. Each path carries credentials, a recorder type,
 * and shadow and active flags. The constructor receives the path list, and the Load handler turns
 * that list into grid rows. The list and the grid rows are matched by the id in column 0. Adding
 * or deleting a path writes to the database through clsSql first, and changes the list and grid
 * only when that succeeds. Save copies the grid back into the list and then updates the whole
 * server.
 */
using System;
using System.Windows.Forms;
using System.Diagnostics;
using BRADATEC;
using System.Net;
using System.Drawing;
using WinSCP;
using System.IO;
using System.Reflection;
using System.Collections.Generic;

namespace TaldeNor
{
    /// <summary>
    /// The whole control is passed to clsSql.UpdateRecorderServer in btnSave_Click, so its public
    /// fields are refreshed from the text box and grid just before that call.
    /// </summary>
    public class ucRecorderServer : UserControl
    {

#region member
        /// <summary>
        /// Numeric id, used only by clsSql.ISRecorderServerUsed when deciding whether the server
        /// can be deleted.
        /// </summary>
        public int m_iId;
        /// <summary>
        /// String id, used when inserting paths, when deleting the server row, and as the argument
        /// of both events.
        /// </summary>
        public string m_strId;
        private string m_strConnectionString;
        public string m_strRecordServerName;
        /// <summary>
        /// The constructor replaces this with the caller's list, so AddPath and DeletePath add to
        /// and remove from that same caller-owned List instance.
        /// </summary>
        public List<clsRecordServerPath> m_arrPath = new List<clsRecordServerPath>();
#endregion

#region Controls
        private System.ComponentModel.IContainer components = null;
        private Button btnPutty;
        private Button btnGetIP;
        private Button btnPing;
        private ImageList imageList1;
        private FolderBrowserDialog folderBrowserDialog1;
        private Button btnSave;
        internal TextBox txtBoxRecordServerName;
        internal Label Label30;
        private ToolStripMenuItem deleteToolStripMenuItem;
        private ContextMenuStrip contextMenuStrip1;
        private DataGridViewLinkColumn ColOpenPath;
        private DataGridViewCheckBoxColumn ColActive;
        private ComboBox cmbIP;
        private DataGridViewCheckBoxColumn ColShadow;
        private DataGridViewLinkColumn ColAuthentication;
        private DataGridViewComboBoxColumn ColType;
        private DataGridViewTextBoxColumn colPasswordReal;
        private DataGridViewTextBoxColumn ColPassword;
        private DataGridViewTextBoxColumn ColUserName;
        private DataGridViewTextBoxColumn ColPath;
        private DataGridViewTextBoxColumn colNo;
        private DataGridViewTextBoxColumn ColId;
        private Button btnAdd;
        private DataGridView dgvRecordServerPath;
        private DataGridViewImageColumn ColAuthenticationStatus;
        private Panel pnlMain;
        private Button btnMySql;
        private Button btnDelete;
#endregion

        /// <summary>
        /// InitializeComponent must run first so the grid, its columns and the image list exist;
        /// rows are not built here but in the Load handler.
        /// </summary>
        public ucRecorderServer(string strConnectionString, int iId, string strId, string strServerName, List<clsRecordServerPath> arrPath)
        {
            InitializeComponent();
            m_strConnectionString = strConnectionString;
            m_iId = iId;
            m_strId = strId;
            m_strRecordServerName = strServerName;
            
            m_arrPath = arrPath;
        }

        /// <summary>
        /// Rows are built at Load rather than in the constructor. Passing Rows.Count + 1 numbers
        /// them 1, 2, 3 in list order.
        /// </summary>
        private void ucRecorderServer_Load(object sender, EventArgs e)
        {
            txtBoxRecordServerName.Text = m_strRecordServerName;
            // Fills cmbIP from the server name at startup; the handler does not read its sender or
            // event arguments, so nulls are accepted.
            btnGetIP_Click(null, null);
            for (int iIndex = 0; iIndex < m_arrPath.Count; iIndex++)
            {
                AddRowInPathDGV(m_arrPath[iIndex].m_strId, dgvRecordServerPath.Rows.Count + 1, m_arrPath[iIndex].m_strPath, m_arrPath[iIndex].m_strUserName, m_arrPath[iIndex].m_strPassword, m_arrPath[iIndex].m_iType, m_arrPath[iIndex].m_bShadow, m_arrPath[iIndex].m_bActive);
            }
        }

        /// <summary>
        /// Stores the real password in hidden column 5 and writes one asterisk per character into
        /// visible column 4. For example, "abc" is shown as "***". GetPassword and btnSave_Click
        /// read only the hidden copy.
        /// </summary>
        private void SetPassword(string strPassword, int iRowIndex)
        {
            dgvRecordServerPath.Rows[iRowIndex].Cells[clsRecordServerPath.m_ColPasswordReal].Value = strPassword;
            string strDislayPassword = "";
            for (int iIndex = 0; iIndex < strPassword.Length; iIndex++)
            {
                strDislayPassword += "*";
            }
            dgvRecordServerPath.Rows[iRowIndex].Cells[clsRecordServerPath.m_ColPasswordDispaly].Value = strDislayPassword;
        }

        /// <summary>
        /// Reads the hidden column that SetPassword filled, never the masked display text.
        /// </summary>
        private string GetPassword(int iRowIndex)
        {
            return dgvRecordServerPath.Rows[iRowIndex].Cells[clsRecordServerPath.m_ColPasswordReal].Value.ToString();
        }
          
        /// <summary>
        /// Cells are written by position, so the indexes 0 to 11 here must follow the column order
        /// added in InitializeComponent. The row Tag holds the numeric type, which btnSave_Click
        /// and AutnticationClick read back. iType also indexes the ColType item list, so it must be
        /// in the range 0 to 4.
        /// </summary>
        private void AddRowInPathDGV(string strId, int iNO, string strPath, string strUserName, string strPassword, int iType, bool bShadow, bool bActive)
        {
            dgvRecordServerPath.Rows.Add();
            dgvRecordServerPath.Rows[dgvRecordServerPath.Rows.Count - 1].Tag = iType;
            dgvRecordServerPath.Rows[dgvRecordServerPath.Rows.Count - 1].Cells[0].Value = strId;
            dgvRecordServerPath.Rows[dgvRecordServerPath.Rows.Count - 1].Cells[1].Value = iNO;
            dgvRecordServerPath.Rows[dgvRecordServerPath.Rows.Count - 1].Cells[2].Value = strPath;
            dgvRecordServerPath.Rows[dgvRecordServerPath.Rows.Count - 1].Cells[3].Value = strUserName;
            SetPassword(strPassword, dgvRecordServerPath.Rows.Count - 1);
            // A combo cell needs a value taken from its own Items. The type number picks it; for
            // example, 2 gives "Asterisk".
            dgvRecordServerPath.Rows[dgvRecordServerPath.Rows.Count - 1].Cells[6].Value = (dgvRecordServerPath.Rows[dgvRecordServerPath.Rows.Count - 1].Cells[6] as DataGridViewComboBoxCell).Items[iType];
            dgvRecordServerPath.Rows[dgvRecordServerPath.Rows.Count - 1].Cells[7].Value = "Test";
            // Status starts at image 0, the "nothing checked yet" image (m_cImageNothing).
            dgvRecordServerPath.Rows[dgvRecordServerPath.Rows.Count - 1].Cells[8].Value = imageList1.Images[0];
            dgvRecordServerPath.Rows[dgvRecordServerPath.Rows.Count - 1].Cells[9].Value = bShadow;
            dgvRecordServerPath.Rows[dgvRecordServerPath.Rows.Count - 1].Cells[10].Value = bActive;
            dgvRecordServerPath.Rows[dgvRecordServerPath.Rows.Count - 1].Cells[11].Value = "Open";
        }
        
        #region CRUD Path

        
        /// <summary>
        /// The database row is deleted first. Only on success is the first list entry with the same
        /// id (compared case-insensitively) removed, and then the grid row at the index the caller
        /// supplied. On failure both the list and the grid are left unchanged.
        /// </summary>
        private void DeletePath(string strPathId, int idgvRowIndex)
        {
            string strErrorMsg = "";
            if (clsSql.DeletePath(m_strConnectionString, strPathId, ref strErrorMsg))
            {
                for (int iIndex = 0; iIndex < m_arrPath.Count; iIndex++)
                {
                    if (m_arrPath[iIndex].m_strId.ToLower() == strPathId.ToLower())
                    {
                        m_arrPath.RemoveAt(iIndex);
                        break;
                    }
                }
                dgvRecordServerPath.Rows.RemoveAt(idgvRowIndex);
            }
            else
            {
                MessageBox.Show("error in Delete Path : " + strErrorMsg);
            }
        }

        /// <summary>
        /// Builds a record with a fresh GUID id, shadow off and active on. It is inserted under
        /// m_strId and added to the grid and list only if the insert succeeds.
        /// </summary>
        private void AddPath(string strPath, string strUserName, string strPassword, int iType)
        {
            clsRecordServerPath RecordPath = new clsRecordServerPath(clsGeneralTools.CreateGuid(), strPath, strUserName, strPassword, iType, false, true);
            string strErrorMsg = "";
            if (clsSql.InsertPath(m_strConnectionString, m_strId, RecordPath, ref strErrorMsg))
            {
                AddRowInPathDGV(RecordPath.m_strId, dgvRecordServerPath.Rows.Count + 1, RecordPath.m_strPath, RecordPath.m_strUserName, RecordPath.m_strPassword, RecordPath.m_iType, RecordPath.m_bShadow, RecordPath.m_bActive);
                m_arrPath.Add(RecordPath);
            }
            else
            {
                MessageBox.Show("error in Add Path : " + strErrorMsg);
            }
        }

        /// <summary>
        /// Adds a Norvivex-type path (type 1) for the chosen folder. The user name is
        /// "Administrator", prefixed by the server name unless that name contains "local" in any
        /// case; for example, "REC1" gives "REC1\Administrator". A fixed password is supplied.
        /// </summary>
        private void btnAdd_Click(object sender, EventArgs e)
        {
            try
            {
                if (folderBrowserDialog1.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                {
                    if (folderBrowserDialog1.SelectedPath.Length > 0)
                    {
                        string strUserName = "Administrator";
                        if (!(txtBoxRecordServerName.Text.ToLower().Contains("local")))
                        {
                            strUserName = txtBoxRecordServerName.Text + "\\" + strUserName;
                        }
                        AddPath(folderBrowserDialog1.SelectedPath, strUserName, "1", 1);
                    }
                    else
                    {
                        MessageBox.Show("SelectedPath is empty");
                    }
                }
            }
            catch (System.Exception ex)
            {
                MessageBox.Show("Exception : " + ex.Message);
            }
        }

        /// <summary>
        /// Copies the edited grid back into m_arrPath. Each list item is matched to a row by id,
        /// ignoring case. Items with no matching row keep their old values. The server is then
        /// updated in one call.
        /// </summary>
        private void btnSave_Click(object sender, EventArgs e)
        {
            //save Name
            m_strRecordServerName = txtBoxRecordServerName.Text;

            for (int iIndexArray = 0;iIndexArray < m_arrPath.Count; iIndexArray++)
            {
                for (int iIndex = 0; iIndex < dgvRecordServerPath.Rows.Count; iIndex++)
                {
                    if (m_arrPath[iIndexArray].m_strId.ToUpper() == dgvRecordServerPath.Rows[iIndex].Cells["ColId"].Value.ToString().ToUpper())
                    {
                        m_arrPath[iIndexArray].m_strPath = dgvRecordServerPath.Rows[iIndex].Cells["ColPath"].Value.ToString();
                        m_arrPath[iIndexArray].m_strUserName = dgvRecordServerPath.Rows[iIndex].Cells["ColUserName"].Value.ToString();
                        m_arrPath[iIndexArray].m_strPassword = GetPassword(iIndex);
                        // The type comes from the row Tag, set by AddRowInPathDGV and
                        // ComboBox_SelectedIndexChanged, not from the combo's display text.
                        m_arrPath[iIndexArray].m_iType = Convert.ToInt32(dgvRecordServerPath.Rows[iIndex].Tag.ToString());
                        m_arrPath[iIndexArray].m_bActive = Convert.ToBoolean(dgvRecordServerPath.Rows[iIndex].Cells["ColActive"].Value);
                        m_arrPath[iIndexArray].m_bShadow = Convert.ToBoolean(dgvRecordServerPath.Rows[iIndex].Cells["ColShadow"].Value);
                        break;
                    }
                }
            }
            if (clsSql.UpdateRecorderServer(m_strConnectionString, this))
            {
                MessageBox.Show("Update successfully.");
            }
            else
            {
                MessageBox.Show("Error in update.");
            }
        }

        /// <summary>
        /// Asterisk rows, where the combo text equals item 2, launch WinSCP.exe in a new-session
        /// mode from Utility\WinSCP under the current working directory, with no credential check.
        /// All other types must pass AutnticationClick before the path is handed to the shell to
        /// open.
        /// </summary>
        private bool OpenPathClick(int iRowIndex)
        {
            // This uses the process working directory, while the PuTTY and database browser
            // buttons resolve their tools next to the executing assembly.
            string strPath = System.Environment.CurrentDirectory;
            if (!strPath.EndsWith("\\")) strPath += "\\";
            if (dgvRecordServerPath.Rows[iRowIndex].Cells[clsRecordServerPath.m_ColType].Value.ToString() == (dgvRecordServerPath.Rows[iRowIndex].Cells[clsRecordServerPath.m_ColType] as DataGridViewComboBoxCell).Items[2].ToString())
            {
                strPath += "Utility\\WinSCP\\" + "WinSCP.exe";
                try
                {
                    System.Diagnostics.Process proc = new System.Diagnostics.Process();
                    proc.StartInfo.FileName = strPath;
                    proc.StartInfo.Arguments = "-n";
                    proc.StartInfo.WindowStyle = System.Diagnostics.ProcessWindowStyle.Maximized;
                    proc.Start();
                    return true;
                }
                catch (System.Exception ex)
                {
                    MessageBox.Show("بروز خطا " + Environment.NewLine + ex.Message);
                    return false;
                }
            
            }
            else
            {
                if (AutnticationClick(iRowIndex))
                {              
                    try
                    {
                        // The shell opens whatever the path names, such as a folder or share, with
                        // its default handler.
                        System.Diagnostics.Process.Start(dgvRecordServerPath.Rows[iRowIndex].Cells[clsRecordServerPath.m_ColPath].Value.ToString());
                        return true;
                    }
                    catch (System.Exception ex)
                    {
                        MessageBox.Show("بروز خطا در باز کردن مسیر" + Environment.NewLine + ex.Message);
                        return false;
                    }
                }
                else
                {
                    return false;
                }        
            }
        }
#endregion

#region Checking

        /// <summary>
        /// Runs the credential check for one row and shows the outcome as image 2 (success) or
        /// image 1 (failure). The status is reset to image 0 and DoEvents is called first, so the
        /// grid repaints before a possibly slow network check.
        /// </summary>
        private bool AutnticationClick(int iRowIndex)
        {
            bool bResult = false;
            dgvRecordServerPath.Rows[iRowIndex].Cells[clsRecordServerPath.m_ColAuthenticationStatus].Value = imageList1.Images[0];
            Application.DoEvents();
            int iType = Convert.ToInt32(dgvRecordServerPath.Rows[iRowIndex].Tag.ToString());
            string strMachineName = "";
            string strPath = dgvRecordServerPath.Rows[iRowIndex].Cells[2].Value.ToString();
            // For a UNC path the machine name is the text between the leading two backslashes and
            // the next one; for example, "\\REC1\Voice" gives "REC1".
            if (strPath.StartsWith(@"\\"))
            {
                for (int iIndex = 0; iIndex < strPath.Length; iIndex++)
                {
                    // The first two backslashes are skipped and not copied into the name; the
                    // third one ends the scan.
                    if ((strPath[iIndex]) == '\\' && iIndex == 0)
                    {
                    }
                    else if ((strPath[iIndex] == '\\') && iIndex == 1)
                    {
                    }
                    else if ((strPath[iIndex] == '\\'))
                    {
                        break;
                    }
                    else
                    {
                        strMachineName += strPath[iIndex];
                    }
                }
                if (Autentication(strMachineName, dgvRecordServerPath.Rows[iRowIndex].Cells[clsRecordServerPath.m_ColUserName].Value.ToString(), GetPassword(iRowIndex), iType))
                {
                    dgvRecordServerPath.Rows[iRowIndex].Cells[clsRecordServerPath.m_ColAuthenticationStatus].Value = imageList1.Images[2];
                    bResult = true;
                }
                else
                {
                    dgvRecordServerPath.Rows[iRowIndex].Cells[clsRecordServerPath.m_ColAuthenticationStatus].Value = imageList1.Images[1];
                }
            }
            else
            {
                // A non-UNC path counts as passed for every type except Asterisk. Asterisk rows
                // log in over SCP to the selected IP, or to the server name when no IP text is
                // present.
                bResult = true;
                if (iType == clsRecordServerPath.m_cAsteriskRecorder)
                {
                    string strIp = cmbIP.Text.Length > 0 ? cmbIP.Text : txtBoxRecordServerName.Text;
                    bResult = Autentication(strIp, dgvRecordServerPath.Rows[iRowIndex].Cells[clsRecordServerPath.m_ColUserName].Value.ToString(), GetPassword(iRowIndex), iType);
                }
                dgvRecordServerPath.Rows[iRowIndex].Cells[clsRecordServerPath.m_ColAuthenticationStatus].Value = imageList1.Images[bResult ? 2 : 1];
            }
            Application.DoEvents();
            return bResult;
        }
        
        /// <summary>
        /// Only Norvivex (1) and Asterisk (2) are actually checked. None, SIP, Reprocess and any
        /// unknown value return true.
        /// </summary>
        private bool Autentication(string strMachineName, string strUserName, string strPassword, int iType)
        {
            switch (iType)
            {
                case clsRecordServerPath.m_cNoneRecorder:
                    return true;
                case clsRecordServerPath.m_cNorvivexRecorder:
                    return NormalAutentication(strMachineName, strUserName, strPassword);
                case clsRecordServerPath.m_cAsteriskRecorder:
                    return AsteriskAutentication(strMachineName, strUserName, strPassword);
                case clsRecordServerPath.m_cSIPRecorder:
                    return true;
                default:
                    return true;
            }
        }

        /// <summary>
        /// Success means an SCP session could be opened and logged in; it is closed at once. Any
        /// exception, whether from connection, login or options, is shown and reported as false.
        /// </summary>
        private bool AsteriskAutentication(string strIp, string strUserName, string strPassword)
        {
            try
            {                          
                SessionOptions sessionOptions = new WinSCP.SessionOptions
                {
                    Protocol = Protocol.Scp,
                    HostName = strIp,
                    UserName = strUserName,
                    Password = strPassword,
                };
                sessionOptions.GiveUpSecurityAndAcceptAnySshHostKey = true;

                using (WinSCP.Session session = new WinSCP.Session())
                {
                    // Connect
                    session.Open(sessionOptions);

                    // Close Session
                    session.Close();
                }
                return true;
            }
            catch (System.Exception ex)
            {
                MessageBox.Show("Error: " + ex.Message);
                return false;
            }
        }


        /// <summary>
        /// Checks that the machine name, user name and password are each non-empty, in that order,
        /// and shows a message for the first one missing. Only then does it call the external
        /// authentication check. Exceptions from that call are shown and turned into false.
        /// </summary>
        private bool NormalAutentication(string strMachineName, string strUserName, string strPassword)
        {
            bool bResult = false;
            if (strMachineName.Length > 0)
            {
                if (strUserName.Length == 0)
                {
                    MessageBox.Show("Please enter the username of " + strMachineName + ".");
                }
                else
                {
                    if (strPassword.Length == 0)
                    {
                        MessageBox.Show("Please enter the password of " + strMachineName + " PC.");
                    }
                    else
                    {
                        try
                        {
                            bResult = PELRAVELAuthentication.clsAuthentication.IsAuthenticated(strMachineName, strUserName, strPassword, true, true);
                        }
                        catch (System.Exception ex)
                        {
                            MessageBox.Show("Error in Checking : " + ex.Message);
                            bResult = false;
                        }
                        
                    }
                }
            }
            else
            {
                MessageBox.Show("Please enter the name of " + strMachineName + " PC.");
            }
            return bResult;
        }
#endregion

        /// <summary>
        /// Works on the first selected row. The grid uses full-row selection with MultiSelect off,
        /// so at most one row is selected.
        /// </summary>
        private void deleteToolStripMenuItem_Click(object sender, EventArgs e)
        {
            int iRowIndex = this.dgvRecordServerPath.SelectedRows[0].Index;
            DeletePath(dgvRecordServerPath.Rows[iRowIndex].Cells["ColId"].Value.ToString(), iRowIndex);
        }

        /// <summary>
        /// Reads the grid, not m_arrPath, so an Active box ticked but not yet saved already counts.
        /// </summary>
        public bool HasActivePath()
        {
            for (int iIndex = 0; iIndex < dgvRecordServerPath.Rows.Count; iIndex++)
            {
                if (Convert.ToBoolean(dgvRecordServerPath.Rows[iIndex].Cells["ColActive"].Value))
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// The grid reuses its editing controls between edits. The handler is removed before it is
        /// added, so a reused combo box never carries it twice.
        /// </summary>
        private void dgvRecordServerPath_EditingControlShowing(object sender, DataGridViewEditingControlShowingEventArgs e)
        {
            if (dgvRecordServerPath.CurrentCell.ColumnIndex == clsRecordServerPath.m_ColType) //Desired Column
            {
                if (e.Control is ComboBox) //Check whether the editing control is a combobox control
                {
                    ComboBox comboBox = e.Control as ComboBox;
                    if (comboBox != null)
                    {
                        // Removing a handler that is not attached does nothing, so this is
                        // harmless the first time.
                        comboBox.SelectedIndexChanged -= new EventHandler(ComboBox_SelectedIndexChanged);
                        comboBox.SelectedIndexChanged += new EventHandler(ComboBox_SelectedIndexChanged);
                    }
                }
            }

        }

        // Deal with the SelectedIndexChanged event of the DataGridView editing controls here.         
        private void ComboBox_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Records the picked type index in the selected row's Tag, where btnSave_Click and
            // AutnticationClick read it. Picking Asterisk also fills the default monitor folder
            // and user "root". It relies on the selected row being the row being edited.
            ComboBox comboBox = (ComboBox)sender;

            int iSelectedIndex = comboBox.SelectedIndex;
            dgvRecordServerPath.SelectedRows[0].Tag = iSelectedIndex;
            switch (iSelectedIndex)
            {
                case clsRecordServerPath.m_cNoneRecorder:
                    break;
                case clsRecordServerPath.m_cNorvivexRecorder:
                    break;
                case clsRecordServerPath.m_cAsteriskRecorder:
                    dgvRecordServerPath.SelectedRows[0].Cells[clsRecordServerPath.m_ColPath].Value = "/var/spool/asterisk/monitor/";
                    dgvRecordServerPath.SelectedRows[0].Cells[clsRecordServerPath.m_ColUserName].Value = "root";
                    break;
                case clsRecordServerPath.m_cSIPRecorder:
                    break;
                default:
                    break;
            }
        }
        
        /// <summary>
        /// RowIndex &gt;= 0 excludes header clicks. Column 7 runs the credential check and column
        /// 11 opens the path.
        /// </summary>
        private void dgvRecordServerPath_CellContentClick(object sender, DataGridViewCellEventArgs e)
        {
            DataGridView dgv = (DataGridView)sender;
            if (dgv.Columns[e.ColumnIndex] is DataGridViewLinkColumn && e.RowIndex >= 0 && e.ColumnIndex == clsRecordServerPath.m_ColAuthentication)
            {
                AutnticationClick(e.RowIndex);
            }
            else if (dgv.Columns[e.ColumnIndex] is DataGridViewLinkColumn && e.RowIndex >= 0 && e.ColumnIndex == clsRecordServerPath.m_ColOpenPath)
            {
                    OpenPathClick(e.RowIndex);
            }
        }

        /// <summary>
        /// The edited display cell is taken as a new password only if it contains a non-asterisk
        /// character. An untouched mask such as "***" keeps the stored password. A value like "ab*"
        /// is stored as "ab*" and re-masked as "***".
        /// </summary>
        private void dgvRecordServerPath_CellEndEdit(object sender, DataGridViewCellEventArgs e)
        {
            if (e.ColumnIndex == clsRecordServerPath.m_ColPasswordDispaly)
            {
                if (dgvRecordServerPath.Rows[e.RowIndex].Cells[e.ColumnIndex].Value.ToString().Replace("*", "").Length > 0)
                {
                    SetPassword(dgvRecordServerPath.Rows[e.RowIndex].Cells[e.ColumnIndex].Value.ToString(), e.RowIndex);
                }
            }
        }

        /// <summary>
        /// Resolves the server name through DNS and appends each returned address to the existing
        /// cmbIP items, selecting the first. Lookup failures are swallowed, leaving the list as it
        /// was.
        /// </summary>
        private void btnGetIP_Click(object sender, EventArgs e)
        {
            try
            {
                IPAddress[] addr = Dns.GetHostAddresses(txtBoxRecordServerName.Text);

                for (int iIndex = 0; iIndex < addr.Length; iIndex++)
                {
                    cmbIP.Items.Add(addr[iIndex]);
                    cmbIP.SelectedIndex = 0;
                }
            }
            catch
            {
            }
        }

        /// <summary>
        /// "-t" makes Windows ping repeat until it is stopped. Shell execute with a visible window
        /// gives it its own console. The target is the combo text, or the server name when the
        /// combo is empty.
        /// </summary>
        private void btnPing_Click(object sender, EventArgs e)
        {
            try
            {
                string strIp = cmbIP.Text.Length > 0 ? cmbIP.Text : txtBoxRecordServerName.Text;

                string strArgument = "-t " + strIp;

                System.Diagnostics.Process proc = new System.Diagnostics.Process();
                proc.StartInfo.FileName = "ping.exe";
                proc.StartInfo.Arguments = strArgument;
                proc.StartInfo.RedirectStandardOutput = false;
                proc.StartInfo.UseShellExecute = true;
                proc.StartInfo.CreateNoWindow = false;
                proc.Start();
            }
            catch (System.Exception ex)
            {
                MessageBox.Show("بروز خطا " + Environment.NewLine + ex.Message);
            }
        }

        /// <summary>
        /// PuTTY is looked up in the folder of the executing assembly; the error message includes
        /// the full path tried.
        /// </summary>
        private void btnPutty_Click(object sender, EventArgs e)
        {

            string strTemp = System.Reflection.Assembly.GetExecutingAssembly().Location;
            string strPath = System.IO.Path.GetDirectoryName(strTemp);
            if (!strPath.EndsWith("\\")) strPath += "\\";
            string strBrowser = strPath + "PuTTY 0.61.exe";

            try
            {
                System.Diagnostics.Process proc = new System.Diagnostics.Process();
                proc.StartInfo.FileName = strBrowser;
                proc.StartInfo.WindowStyle = System.Diagnostics.ProcessWindowStyle.Normal;
                proc.Start();
            }
            catch (System.Exception ex)
            {
                MessageBox.Show("بروز خطا " + Environment.NewLine + ex.Message + ", '" + strBrowser + "'");
            }
        }

        /// <summary>
        /// The database browser is expected in a "Database Browser" subfolder beside the executing
        /// assembly.
        /// </summary>
        private void btnMySql_Click(object sender, EventArgs e)
        {
            string strTemp = System.Reflection.Assembly.GetExecutingAssembly().Location;
            string strPath = System.IO.Path.GetDirectoryName(strTemp);
            if (!strPath.EndsWith("\\")) strPath += "\\";
            strPath += @"Database Browser\";
            string strBrowser = strPath + "DatabaseBrowser.exe";

            try
            {
                System.Diagnostics.Process proc = new System.Diagnostics.Process();
                proc.StartInfo.FileName = strBrowser;
                proc.StartInfo.WindowStyle = System.Diagnostics.ProcessWindowStyle.Normal;
                proc.Start();
            }
            catch (System.Exception ex)
            {
                MessageBox.Show("بروز خطا " + Environment.NewLine + ex.Message + ", '" + strBrowser + "'");
            }
        }

        /// <summary>
        /// Writes made in code, as in AddRowInPathDGV, raise this event as well as user edits do.
        /// After a type change, every row is scanned, and bNorvivex stays true only if every row's
        /// type text equals item 1. The PuTTY and database buttons are shown as soon as any row has
        /// another type.
        /// </summary>
        private void dgvRecordServerPath_CellValueChanged(object sender, DataGridViewCellEventArgs e)
        {
            if(e.ColumnIndex == clsRecordServerPath.m_ColType)
            {
                bool bNorvivex = true;
                for (int iIndex = 0; iIndex < dgvRecordServerPath.RowCount; iIndex++)
                {
                    if (dgvRecordServerPath.Rows[iIndex].Cells[clsRecordServerPath.m_ColType].Value.ToString() == (dgvRecordServerPath.Rows[iIndex].Cells[clsRecordServerPath.m_ColType] as DataGridViewComboBoxCell).Items[1].ToString())
                    {
                        bNorvivex &= true;
                    }
                    else
                    {
                        bNorvivex = false;
                    }
                }
                btnPutty.Visible = !bNorvivex;
                btnMySql.Visible = !bNorvivex;
            }
            // Changing Active on any path raises m_evtSetActivate with the server id, not the path
            // id, and the row's new flag.
            if (e.ColumnIndex == clsRecordServerPath.m_ColActive)
            {
                m_evtSetActivate(m_strId, Convert.ToBoolean(dgvRecordServerPath.Rows[e.RowIndex].Cells[e.ColumnIndex].Value));
            }
        }
#region NorvivexRecorderEvents
        /// <summary>
        /// Raised with m_strId after the server and its paths are deleted from the database.
        /// </summary>
        public delegate void delDeleted(string strId);
        public event delDeleted m_evtDeleted;

        /// <summary>
        /// Raised with m_strId and a row's Active value whenever an Active cell changes.
        /// </summary>
        public delegate void delSetActivate(string strId, bool bVal);
        public event delSetActivate m_evtSetActivate;

#endregion
        /// <summary>
        /// Refused when the server is reported as used. Otherwise every path is deleted. Results
        /// are combined with &amp;=, so all deletions are attempted even after one fails. The
        /// server row is deleted, and m_evtDeleted raised, only if all path deletions succeeded.
        /// The list and grid are not cleared here.
        /// </summary>
        private void btnDelete_Click(object sender, EventArgs e)
        {
            string strErrorMsg = "";
            if(clsSql.ISRecorderServerUsed(m_strConnectionString, m_iId, ref strErrorMsg))
            {
                MessageBox.Show("this is used before, it cannot be deleted.");
            }
            else
            {
                bool bIsSuccessful = true;
                for (int iIndex = 0; iIndex < m_arrPath.Count; iIndex++)
                {
                    bIsSuccessful &= clsSql.DeletePath(m_strConnectionString, m_arrPath[iIndex].m_strId, ref strErrorMsg);
                }
                if (bIsSuccessful)
                {
                    if (clsSql.DeleteRecorderServer(m_strConnectionString, m_strId, ref strErrorMsg))
                    {
                        MessageBox.Show("Deleted successfully");
                        if (m_evtDeleted != null)
                        {
                            m_evtDeleted(m_strId);
                        }
                    }
                    else
                    {
                        MessageBox.Show("error in deleting this RecorderServer");
                    }
                }
                else
                {
                    MessageBox.Show("error in deleting the paths of this RecorderServer");
                }
            }
            
        }

        /// <summary>
        /// Disposes the designer component container, which owns the image list and context menu,
        /// then the base control.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// The column order in Columns.AddRange sets indexes 0 to 11, which the m_Col constants
        /// must match. The ColType item order sets type numbers 0 to 4, and the image list order
        /// sets status images 0 to 2. The PuTTY and database buttons start hidden.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ucRecorderServer));
            this.btnPutty = new Button();
            this.btnGetIP = new Button();
            this.btnPing = new Button();
            this.imageList1 = new ImageList(this.components);
            this.folderBrowserDialog1 = new FolderBrowserDialog();
            this.btnSave = new Button();
            this.txtBoxRecordServerName = new TextBox();
            this.Label30 = new Label();
            this.deleteToolStripMenuItem = new ToolStripMenuItem();
            this.contextMenuStrip1 = new ContextMenuStrip(this.components);
            this.ColOpenPath = new DataGridViewLinkColumn();
            this.ColActive = new DataGridViewCheckBoxColumn();
            this.cmbIP = new ComboBox();
            this.ColShadow = new DataGridViewCheckBoxColumn();
            this.ColAuthentication = new DataGridViewLinkColumn();
            this.ColType = new DataGridViewComboBoxColumn();
            this.colPasswordReal = new DataGridViewTextBoxColumn();
            this.ColPassword = new DataGridViewTextBoxColumn();
            this.ColUserName = new DataGridViewTextBoxColumn();
            this.ColPath = new DataGridViewTextBoxColumn();
            this.colNo = new DataGridViewTextBoxColumn();
            this.ColId = new DataGridViewTextBoxColumn();
            this.btnAdd = new Button();
            this.dgvRecordServerPath = new DataGridView();
            this.ColAuthenticationStatus = new DataGridViewImageColumn();
            this.pnlMain = new Panel();
            this.btnMySql = new Button();
            this.btnDelete = new Button();
            this.contextMenuStrip1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvRecordServerPath)).BeginInit();
            this.pnlMain.SuspendLayout();
            this.SuspendLayout();
            // 
            // btnPutty
            // 
            this.btnPutty.Location = new Point(21, 57);
            this.btnPutty.Name = "btnPutty";
            this.btnPutty.Size = new Size(75, 23);
            this.btnPutty.TabIndex = 77;
            this.btnPutty.Text = "Putty";
            this.btnPutty.UseVisualStyleBackColor = true;
            this.btnPutty.Visible = false;
            this.btnPutty.Click += new EventHandler(this.btnPutty_Click);
            // 
            // btnGetIP
            // 
            this.btnGetIP.Location = new Point(21, 28);
            this.btnGetIP.Name = "btnGetIP";
            this.btnGetIP.Size = new Size(75, 23);
            this.btnGetIP.TabIndex = 75;
            this.btnGetIP.Text = "Get IP";
            this.btnGetIP.UseVisualStyleBackColor = true;
            this.btnGetIP.Click += new EventHandler(this.btnGetIP_Click);
            // 
            // btnPing
            // 
            this.btnPing.Location = new Point(319, 28);
            this.btnPing.Name = "btnPing";
            this.btnPing.Size = new Size(75, 23);
            this.btnPing.TabIndex = 74;
            this.btnPing.Text = "Ping";
            this.btnPing.UseVisualStyleBackColor = true;
            this.btnPing.Click += new EventHandler(this.btnPing_Click);
            // 
            // imageList1
            // 
            this.imageList1.ImageStream = ((ImageListStreamer)(resources.GetObject("imageList1.ImageStream")));
            this.imageList1.TransparentColor = Color.Transparent;
            this.imageList1.Images.SetKeyName(0, "admiration.bmp");
            this.imageList1.Images.SetKeyName(1, "Cancle.bmp");
            this.imageList1.Images.SetKeyName(2, "Ok-Green.bmp");
            // 
            // btnSave
            // 
            this.btnSave.Location = new Point(242, 354);
            this.btnSave.Name = "btnSave";
            this.btnSave.Size = new Size(75, 23);
            this.btnSave.TabIndex = 73;
            this.btnSave.Text = "Save";
            this.btnSave.UseVisualStyleBackColor = true;
            this.btnSave.Click += new EventHandler(this.btnSave_Click);
            // 
            // txtBoxRecordServerName
            // 
            this.txtBoxRecordServerName.Location = new Point(134, 5);
            this.txtBoxRecordServerName.Name = "txtBoxRecordServerName";
            this.txtBoxRecordServerName.Size = new Size(179, 20);
            this.txtBoxRecordServerName.TabIndex = 72;
            // 
            // Label30
            // 
            this.Label30.AutoSize = true;
            this.Label30.Location = new Point(18, 8);
            this.Label30.Name = "Label30";
            this.Label30.RightToLeft = RightToLeft.No;
            this.Label30.Size = new Size(110, 13);
            this.Label30.TabIndex = 71;
            this.Label30.Text = "Record Server Name:";
            // 
            // deleteToolStripMenuItem
            // 
            this.deleteToolStripMenuItem.Name = "deleteToolStripMenuItem";
            this.deleteToolStripMenuItem.Size = new Size(107, 22);
            this.deleteToolStripMenuItem.Text = "Delete";
            this.deleteToolStripMenuItem.Click += new EventHandler(this.deleteToolStripMenuItem_Click);
            // 
            // contextMenuStrip1
            // 
            this.contextMenuStrip1.Items.AddRange(new ToolStripItem[] {
            this.deleteToolStripMenuItem});
            this.contextMenuStrip1.Name = "contextMenuStrip1";
            this.contextMenuStrip1.Size = new Size(108, 26);
            // 
            // ColOpenPath
            // 
            this.ColOpenPath.HeaderText = "Open";
            this.ColOpenPath.Name = "ColOpenPath";
            // 
            // ColActive
            // 
            this.ColActive.HeaderText = "Active";
            this.ColActive.Name = "ColActive";
            this.ColActive.Width = 30;
            // 
            // cmbIP
            // 
            this.cmbIP.FormattingEnabled = true;
            this.cmbIP.Location = new Point(134, 29);
            this.cmbIP.Name = "cmbIP";
            this.cmbIP.Size = new Size(179, 21);
            this.cmbIP.TabIndex = 76;
            // 
            // ColShadow
            // 
            this.ColShadow.HeaderText = "Shadow";
            this.ColShadow.Name = "ColShadow";
            this.ColShadow.Width = 30;
            // 
            // ColAuthentication
            // 
            this.ColAuthentication.HeaderText = "Authentication";
            this.ColAuthentication.Name = "ColAuthentication";
            this.ColAuthentication.Resizable = DataGridViewTriState.True;
            this.ColAuthentication.Width = 50;
            // 
            // ColType
            // 
            this.ColType.HeaderText = "Type";
            this.ColType.Items.AddRange(new object[] {
            "None",
            "Norvivex",
            "Asterisk",
            "SIP",
            "Reprocess"});
            this.ColType.Name = "ColType";
            this.ColType.Width = 50;
            // 
            // colPasswordReal
            // 
            this.colPasswordReal.HeaderText = "Password";
            this.colPasswordReal.Name = "colPasswordReal";
            this.colPasswordReal.Visible = false;
            // 
            // ColPassword
            // 
            this.ColPassword.HeaderText = "Password";
            this.ColPassword.Name = "ColPassword";
            this.ColPassword.Width = 50;
            // 
            // ColUserName
            // 
            this.ColUserName.HeaderText = "UserName";
            this.ColUserName.Name = "ColUserName";
            this.ColUserName.Width = 50;
            // 
            // ColPath
            // 
            this.ColPath.HeaderText = "Path";
            this.ColPath.Name = "ColPath";
            this.ColPath.Width = 70;
            // 
            // colNo
            // 
            this.colNo.HeaderText = "No.";
            this.colNo.Name = "colNo";
            this.colNo.ReadOnly = true;
            this.colNo.Width = 30;
            // 
            // ColId
            // 
            this.ColId.HeaderText = "Id";
            this.ColId.Name = "ColId";
            this.ColId.ReadOnly = true;
            this.ColId.Visible = false;
            // 
            // btnAdd
            // 
            this.btnAdd.Image = ((Image)(resources.GetObject("btnAdd.Image")));
            this.btnAdd.Location = new Point(441, 3);
            this.btnAdd.Name = "btnAdd";
            this.btnAdd.Size = new Size(29, 23);
            this.btnAdd.TabIndex = 61;
            this.btnAdd.UseVisualStyleBackColor = true;
            this.btnAdd.Click += new EventHandler(this.btnAdd_Click);
            // 
            // dgvRecordServerPath
            // 
            this.dgvRecordServerPath.AllowUserToAddRows = false;
            this.dgvRecordServerPath.AllowUserToDeleteRows = false;
            this.dgvRecordServerPath.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvRecordServerPath.Columns.AddRange(new DataGridViewColumn[] {
            this.ColId,
            this.colNo,
            this.ColPath,
            this.ColUserName,
            this.ColPassword,
            this.colPasswordReal,
            this.ColType,
            this.ColAuthentication,
            this.ColAuthenticationStatus,
            this.ColShadow,
            this.ColActive,
            this.ColOpenPath});
            this.dgvRecordServerPath.ContextMenuStrip = this.contextMenuStrip1;
            this.dgvRecordServerPath.Location = new Point(3, 3);
            this.dgvRecordServerPath.MultiSelect = false;
            this.dgvRecordServerPath.Name = "dgvRecordServerPath";
            this.dgvRecordServerPath.RowHeadersVisible = false;
            this.dgvRecordServerPath.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            this.dgvRecordServerPath.Size = new Size(437, 227);
            this.dgvRecordServerPath.TabIndex = 60;
            this.dgvRecordServerPath.CellContentClick += new DataGridViewCellEventHandler(this.dgvRecordServerPath_CellContentClick);
            this.dgvRecordServerPath.CellEndEdit += new DataGridViewCellEventHandler(this.dgvRecordServerPath_CellEndEdit);
            this.dgvRecordServerPath.CellValueChanged += new DataGridViewCellEventHandler(this.dgvRecordServerPath_CellValueChanged);
            this.dgvRecordServerPath.EditingControlShowing += new DataGridViewEditingControlShowingEventHandler(this.dgvRecordServerPath_EditingControlShowing);
            // 
            // ColAuthenticationStatus
            // 
            this.ColAuthenticationStatus.HeaderText = "Status";
            this.ColAuthenticationStatus.Name = "ColAuthenticationStatus";
            this.ColAuthenticationStatus.Width = 30;
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.btnAdd);
            this.pnlMain.Controls.Add(this.dgvRecordServerPath);
            this.pnlMain.Location = new Point(3, 104);
            this.pnlMain.Name = "pnlMain";
            this.pnlMain.Size = new Size(472, 232);
            this.pnlMain.TabIndex = 70;
            // 
            // btnMySql
            // 
            this.btnMySql.Location = new Point(102, 56);
            this.btnMySql.Name = "btnMySql";
            this.btnMySql.Size = new Size(75, 23);
            this.btnMySql.TabIndex = 78;
            this.btnMySql.Text = "My Sql";
            this.btnMySql.UseVisualStyleBackColor = true;
            this.btnMySql.Visible = false;
            this.btnMySql.Click += new EventHandler(this.btnMySql_Click);
            // 
            // btnDelete
            // 
            this.btnDelete.Location = new Point(161, 354);
            this.btnDelete.Name = "btnDelete";
            this.btnDelete.Size = new Size(75, 23);
            this.btnDelete.TabIndex = 79;
            this.btnDelete.Text = "Delete";
            this.btnDelete.UseVisualStyleBackColor = true;
            this.btnDelete.Click += new EventHandler(this.btnDelete_Click);
            // 
            // ucRecorderServer
            // 
            this.AutoScaleDimensions = new SizeF(6F, 13F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.Controls.Add(this.btnDelete);
            this.Controls.Add(this.btnPutty);
            this.Controls.Add(this.btnGetIP);
            this.Controls.Add(this.btnPing);
            this.Controls.Add(this.btnSave);
            this.Controls.Add(this.txtBoxRecordServerName);
            this.Controls.Add(this.Label30);
            this.Controls.Add(this.cmbIP);
            this.Controls.Add(this.pnlMain);
            this.Controls.Add(this.btnMySql);
            this.Name = "ucRecorderServer";
            this.Size = new Size(478, 382);
            this.Load += new EventHandler(this.ucRecorderServer_Load);
            this.contextMenuStrip1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvRecordServerPath)).EndInit();
            this.pnlMain.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        /// <summary>
        /// One recording path as held in m_arrPath and passed to clsSql. Its constants index grid
        /// columns, type numbers and status images, so changing the grid layout or combo items
        /// means changing them too.
        /// </summary>
        public class clsRecordServerPath
        {
            /// <summary>
            /// Indexes into imageList1: 0 unchecked, 1 failed, 2 passed.
            /// </summary>
            public const int m_cImageNothing = 0;
            public const int m_cImageNotOk = 1;
            public const int m_cImageOk = 2;

            /// <summary>
            /// Type numbers, equal to the ColType item positions and stored in each row Tag.
            /// </summary>
            public const int m_cNoneRecorder = 0;
            public const int m_cNorvivexRecorder = 1;
            public const int m_cAsteriskRecorder = 2;
            public const int m_cSIPRecorder = 3;
            public const int m_cReprocess = 4;

            /// <summary>
            /// Grid column indexes, in the order the columns are added in InitializeComponent.
            /// </summary>
            public const int m_ColId = 0;
            public const int m_ColNo = 1;
            public const int m_ColPath = 2;
            public const int m_ColUserName = 3;
            public const int m_ColPasswordDispaly = 4;
            public const int m_ColPasswordReal = 5;
            public const int m_ColType = 6;
            public const int m_ColAuthentication = 7;
            public const int m_ColAuthenticationStatus = 8;
            public const int m_ColShadow = 9;
            public const int m_ColActive = 10;
            public const int m_ColOpenPath = 11;

            public string m_strId;
            public string m_strPath;
            public string m_strUserName;
            public string m_strPassword;
            public int m_iType;
            public bool m_bShadow;
            public bool m_bActive;

            public clsRecordServerPath(string strId, string strPath, string strUserName, string strPassword, int iType, bool bShadow, bool bActive)
            {
                m_strId = strId;
                m_strPath = strPath;
                m_strUserName = strUserName;
                m_strPassword = strPassword;
                m_iType = iType;
                m_bShadow = bShadow;
                m_bActive = bActive;
            }
        }

    }
}
