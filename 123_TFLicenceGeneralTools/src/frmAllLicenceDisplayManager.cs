/*
 * Shows the licences stored for the local installation or for one company. For the chosen licence
 * it lists every module with its expiry date, count, Ok/Buy status and project. On load,
 * LoadLicenseDGV fills the licence grid and hands its first licence to LoadDgv. LoadDgv refreshes
 * both machine-code boxes, then rebuilds the module grid by decoding that licence through
 * GetStatus and GetExpiredDay for each module. Clicking a licence reloads the module grid for it,
 * and clicking a Status cell runs a check for that module. A company id of -1 selects local mode,
 * where the current machine code is read and used by the register and download buttons.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using TFLicenceDecoder;
using System.Data.SqlClient;
using BRADATEC;
using System.Data.OleDb;
using ZennoLin;
using DraleDor;
using System.Linq;


namespace TFLicenceGeneralTools
{
    public partial class frmAllLicenceDisplayManager : Form
    {
        /// <summary>
        /// Column indexes into dgv, matching the order in which the designer adds its columns; the
        /// Status click handler uses the literal indexes 4 and 5 instead.
        /// </summary>
        private const int c_ColModuleId = 0;
        private const int c_ColModuleName = 1;
        private const int c_ColModuleFarsiName = 2;
        private const int c_ColExpired = 3;
        private const int c_ColNumber = 4;
        private const int c_ColStatuse = 5;
        private const int c_ColProjectId = 6;
        private const int c_ColProjectName = 7;
        private string m_strConnectionString;
        /// <summary>
        /// -1 means no company: the form works on the single local licence and the current machine
        /// code.
        /// </summary>
        private int m_iCPID=-1;

        public frmAllLicenceDisplayManager(string strConnectionString,int iCPId=-1)
        {
            InitializeComponent();
            m_strConnectionString = strConnectionString;
            m_iCPID = iCPId;
        }

        //********************************************************
        private void LoadLicenseDGV(int iCPID)
        {
            if(m_iCPID==-1)
            {
                // Local mode lists only the one licence code stored for this installation; company
                // mode adds each of the company's licences as its own row.
                dgvLicences.Rows.Add(new object[]{clsCheck.GetLicenceCode(m_strConnectionString)});
            }
            else
            {
                var arrLicences = clsSql.clsLicenceTbl.GetACopmanyLicense(m_strConnectionString, iCPID);
                for (int iLicenceCount = 0; iLicenceCount < arrLicences.Count; iLicenceCount++)
                {
                    dgvLicences.Rows.Add(new object[] { arrLicences[iLicenceCount] });
                }
            }

            // The module grid starts on the first licence; with no licences it stays empty and the
            // machine-code boxes are not filled.
            if(dgvLicences.Rows.Count>0)
                LoadDgv(dgvLicences.Rows[0].Cells[0].Value.ToString());
        }
        // ******
        public string GetSelectedLicence()
        {
            // An empty grid gives an empty string, one row is returned directly, and with several
            // the single selected row is used (MultiSelect is off).
            if (dgvLicences.Rows.Count == 0)
                return "";
            else if (dgvLicences.Rows.Count == 1)
                return dgvLicences.Rows[0].Cells[0].Value.ToString(); 
            else
                return dgvLicences.SelectedRows[0].Cells[0].Value.ToString();
        }
        // *******
        public static bool GetStatus(string strLicenceCode , string strModulId)
        {
            string strPrimaryMachineCode = "";
            // Decode also fills a machine code through ref, but only the returned object is used;
            // a null result counts as not owned.
            var li = clsDecoder.Decode(strLicenceCode, ref strPrimaryMachineCode);
            if (li == null)
                return false;
            // A module is owned when its id appears in the decoded module list, by exact string
            // match.
            var v = li.m_arrModule.FirstOrDefault(d => d.m_strModuleId == strModulId);
            if (v == null)
                return false;
            return true;
         }
        // *********
        public static string GetExpiredDay(string strLicenceCode , string strModulId)
        {
            string strPrimaryMachineCode = "";
            var li = clsDecoder.Decode(strLicenceCode, ref strPrimaryMachineCode);
            // An undecodable licence or a missing module yields an empty date rather than an
            // error.
            if (li == null)
                return "";
            var v = li.m_arrModule.FirstOrDefault(d => d.m_strModuleId == strModulId);
            if (v == null)
                return "";
            return v.m_strDate;
        }
        // ******
        public static string GetMachineCode(string strLicenceCode)
        {
            string strPrimaryMachineCode = "";
            var li = clsDecoder.Decode(strLicenceCode, ref strPrimaryMachineCode);
            if (li == null)
                return "";
            // The machine code recorded inside the licence, shown in red beside the current one so
            // the two can be compared.
            return li.m_strMachineCode;
         }
        // ********
        private void LoadDgv(string strLicense)
        {
            // Machine codes are refreshed first so both boxes match the licence whose modules are
            // listed below.
            LoadMachineCode();
            dgv.Rows.Clear();
            List<clsSharedColumnNorvivexFrameWork_CacheRow> arrModules = clsTFTools.GetAllModule(m_strConnectionString);
            for (int i = 0; i < arrModules.Count; i++)
            {
                string strMessage = "";
                string strModuleId = arrModules[i].m_strId;
                string strModuleName = arrModules[i].m_strData;
                // A count of 0 is later shown as "-", which the Status click handler cannot parse
                // and so turns back into 0.
                string strNumber = clsCheck.GetNumber(m_strConnectionString, strModuleId, ref strMessage).ToString();
                string strModuleFarsiName = clsTFTools.GetFarsiModule(m_strConnectionString,arrModules[i].m_strId);
                string strExpiredDate = GetExpiredDay(strLicense, strModuleId);
                string strStatus =  (GetStatus(strLicense, arrModules[i].m_strId) == true) ? "Ok" : "Buy";
                string strProjectId = clsTFTools.GetProjectIdWithLicenceRelation(m_strConnectionString, arrModules[i].m_strId);
                // An empty project id means no relation was found, so the name lookup is skipped
                // and "Unknown" is shown.
                string strProjectName = (strProjectId.Length == 0) ? "Unknown" : clsTFTools.GetProjectName(m_strConnectionString, strProjectId);
                // Column 0 holds the module object itself rather than its id; the Status click
                // handler passes that cell's ToString() to the check.
                dgv.Rows.Add(new object[] { arrModules[i], strModuleName, strModuleFarsiName, strExpiredDate, (strNumber=="0")?"-":strNumber, strStatus, strProjectId , strProjectName});
            }
            // label2 sits next to the "Count :" label and shows how many modules were listed.
            label2.Text = dgv.Rows.Count.ToString();
        }
        // ********
        private void LoadMachineCode()
        {
            // In company mode the box shows "-", which is non-empty, so btnSetLicence_Click goes
            // on to open the registration dialog with it.
            if (m_iCPID==-1)
            {
                txtBoxMachineCode.Text = clsCheck.GetMachineCode(m_strConnectionString, true);
            }
            else
            {
                txtBoxMachineCode.Text = "-";
            }

            // Reads the licence from the selected licence row, so a row must be selected when this
            // runs.
            txtBoxOldMachineCode.Text = GetMachineCode(dgvLicences.SelectedRows[0].Cells[0].Value.ToString());
        }
        //********
        private void dgv_CellContentClick(object sender , DataGridViewCellEventArgs e)
        {
            if (e.ColumnIndex == 5)
            {
                int iNumber = 0;
                try
                {
                    // A non-numeric count throws and is swallowed, leaving iNumber at 0; for
                    // example "3" gives 3 and "-" gives 0.
                    iNumber = Convert.ToInt32(dgv.Rows[e.RowIndex].Cells[4].Value.ToString());
                }
                catch { }
                // Only a true result gives feedback, the "Licence is Existed." notice; false shows
                // nothing.
                if (clsCheck.Check(m_strConnectionString, dgv.Rows[e.RowIndex].Cells[0].Value.ToString(), true, iNumber ))
                {
                    frmMessageBox frm = new frmMessageBox();
                    frm.ShowForm("", "Licence is Existed.");
                }
            }
        }
        // *********
        private void btnSetLicence_Click(object sender, EventArgs e)
        {
            // An empty machine code stops registration before the dialog opens.
            if (txtBoxMachineCode.Text.Length == 0)
                MessageBox.Show("No MachineCode");
            else
            {
                frmRegisterLicense frm = new frmRegisterLicense(txtBoxMachineCode.Text, false);
                frm.ShowDialog();
                // UpdateLicense is only called when the dialog reports a valid licence.
                if (frm.m_bValidLicense)
                {
                    clsCheck.UpdateLicense(m_strConnectionString, frm.m_strLicense);
                }
            }
        }
        // ********
        private void btnGetLicencefromSite_Click(object sender, EventArgs e)
        {
            // Uses whatever the machine-code box holds, which is "-" in company mode.
            clsCheck.DoGetFromSite(m_strConnectionString , txtBoxMachineCode.Text,false);
        }
        // ********
        private void btnShowLicence_Click(object sender, EventArgs e)
        {
            frmMessageBox frmMsgBox = new frmMessageBox();
            // Always shows the local installation's stored licence in a copyable message box,
            // whatever the company id.
            frmMsgBox.ShowForm_CanCopyTheMessage("", clsCheck.GetLicenceCode(m_strConnectionString));
        }
        // ********
        private void dgvLicences_CellContentClick(object sender , DataGridViewCellEventArgs e)
        {
            // Rebuilds the module grid and machine-code boxes for the licence the user clicked.
            LoadDgv(GetSelectedLicence());
        }
        // *********
        private void frmAllLicenceDisplayManager_Load(object sender, EventArgs e)
        {
            LoadLicenseDGV(m_iCPID);
        }
        //********

     }
}
