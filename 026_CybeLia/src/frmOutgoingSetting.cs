/*
 * Edits the settings for automatic outgoing calls in a dialog. The constructor fills the fields
 * from the caller's strings, splitting the lists on ';' and each schedule entry on '-'. The user
 * adds and deletes grid rows and edits the fields. OK closes the dialog only when both delay
 * fields parse as integers. The caller then reads the values back through the public getters,
 * which rebuild the same delimited text from the grids.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;

namespace CybeLia
{
    public partial class frmOutgoingSetting : Form
    {
        /// <summary>
        /// Every string argument must be non-null, because each one's Length is read. An empty
        /// string leaves its control at the designer default.
        /// </summary>
        public frmOutgoingSetting(string strScheduling, string strTimeBetween2Calls, string strTimeBeforeOnhook, bool bLoop, bool bActive,  string strPreCallNumbers, string strCallNumbers,ucAutoOutgoingCall.eOrderForCallNumber eOrder)
        {
            InitializeComponent();

            if (strScheduling.Length > 0)
            {
                LoadDgvScheduling(strScheduling);
            }

            if(strTimeBetween2Calls.Length > 0)
            {
                txtBoxTimeBetween2Calls.Text = strTimeBetween2Calls;
            }

            if (strTimeBeforeOnhook.Length > 0)
            {
                txtBoxTimeBeforeOnhook.Text = strTimeBeforeOnhook;
            }

            if(strPreCallNumbers.Length >0)
            {
                LoadDgvNumber(dgvPreNumber , strPreCallNumbers);
            }

            if (strCallNumbers.Length > 0)
            {
                LoadDgvNumber(dgvNumber , strCallNumbers);
            }

            // Both radio buttons are set from eOrder. If eOrder matches neither value, both are
            // cleared, and GetOrderForCallNumber then reports eOrderByPreCallNumber.
            rbtnOrderByNumber.Checked = (eOrder == ucAutoOutgoingCall.eOrderForCallNumber.eOrderByCallNumber);
            rbtnOrderByPreNumber.Checked = (eOrder == ucAutoOutgoingCall.eOrderForCallNumber.eOrderByPreCallNumber);

            chBoxActive.Checked = bActive;

            chBoxLoop.Checked = bLoop;

        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            string strLog = "";

            if (Check(ref strLog))
            {
                Close();
            }
            else
            {
                // The designer gives btnOK DialogResult.OK, which would close a modal dialog.
                // Resetting it to None keeps the form open so the user can correct the input.
                DialogResult = DialogResult.None;
                MessageBox.Show(strLog);
            }
        }

        #region GetAndSetData
        /// <summary>
        /// Each ';'-separated piece becomes one row, including empty pieces. For example, "11;;22"
        /// yields three rows, the middle one blank.
        /// </summary>
        private void LoadDgvNumber(DataGridView dgv, string str)
        {
            string[] strNumber = str.Split(';');
            foreach(string number in strNumber)
            {
                dgv.Rows.Add(number);
            }
            
        }

        /// <summary>
        /// Blank cells are skipped, so the rows 11, (blank), 22 serialize back as "11;22". The ';'
        /// is written only once some earlier value exists, so there is no leading separator.
        /// </summary>
        private string GetDgvNumber(DataGridView dgv)
        {
            string strNumber = "";
            for(int i=0;i<dgv.Rows.Count;i++)
            {
                if(Convert.ToString(dgv.Rows[i].Cells[0].Value).Length > 0)
                {
                    if (strNumber.Length > 0)
                        strNumber += ";";
                    strNumber += Convert.ToString(dgv.Rows[i].Cells[0].Value);
                    
                }
            }

            return strNumber;
        }

        /// <summary>
        /// "8-12;14-18" becomes two rows, (8,12) and (14,18). An entry that does not split into
        /// exactly two parts, such as "8" or "8-12-14", is dropped.
        /// </summary>
        private void LoadDgvScheduling(string str)
        {
            string[] strSchedule = str.Split(';');
            foreach (string schedule in strSchedule)
            {
                string[] strTime = schedule.Split('-');
                if(strTime.Length == 2)
                {
                    dgvScheduling.Rows.Add(strTime[0], strTime[1]);
                }
            }
        }

        /// <summary>
        /// Only the start cell decides whether a row is written. A row with start 8 and an empty
        /// stop serializes as "8-", and a row with only a stop is omitted.
        /// </summary>
        private string GetDgvSchedulin()
        {
            string strSchedule = "";
            for (int i = 0; i < dgvScheduling.Rows.Count; i++)
            {
                if (Convert.ToString(dgvScheduling.Rows[i].Cells[0].Value).Length > 0)
                {
                    if (strSchedule.Length > 0)
                        strSchedule += ";";
                    strSchedule += Convert.ToString(dgvScheduling.Rows[i].Cells[0].Value) + "-" + Convert.ToString(dgvScheduling.Rows[i].Cells[1].Value) ;

                }
            }

            return strSchedule;
        }

        #endregion

        #region Checking

        /// <summary>
        /// The non-short-circuit &amp;= runs both checks even after the first fails. Each failure
        /// overwrites strLog, so when both fields are invalid, only the second message is shown.
        /// </summary>
        private bool Check(ref string strLog)
        {
            bool bRes = true;
            bRes &= CheckTimeBetween2Calls(ref strLog);
            bRes &= CheckTimeBeforeOnhook(ref strLog);

            return bRes;

        }

        /// <summary>
        /// Convert.ToInt32 throws on empty text, non-digits, or values beyond the int range. Any of
        /// these yields false with a message. Negative numbers pass.
        /// </summary>
        private bool CheckTimeBetween2Calls(ref string strLog)
        {

            try
            {
                int nTimeBetween = Convert.ToInt32(txtBoxTimeBetween2Calls.Text);
            }
            catch(Exception)
            {
                strLog = "فرمت فاصله زمانی بین دو تماس اشتباه میباشد";
                return false;
            }

            return true;
        }

        private bool CheckTimeBeforeOnhook(ref string strLog)
        {

            try
            {
                int nTimeBeforeOnhook = Convert.ToInt32(txtBoxTimeBeforeOnhook.Text);
            }
            catch (Exception)
            {
                strLog = "فرمت مدت زمان قبل از قطع تماس اشتباه میباشد";
                return false;
            }

            return true;
        }

        #endregion

        #region Method

        public string GetSchedulingToCall()
        {
            return GetDgvSchedulin();
        }

        /// <summary>
        /// Returns the raw text. It has been checked only if the dialog closed through OK.
        /// </summary>
        public string GetTimeBetween2Calls()
        {
            return txtBoxTimeBetween2Calls.Text;
        }

        public string GetTimeBeforeOnhook()
        {
            return txtBoxTimeBeforeOnhook.Text;
        }


        public string GetPreCallNumber()
        {
            return GetDgvNumber(dgvPreNumber);
        }

        public string GetCallNumbers()
        {
            return GetDgvNumber(dgvNumber);
        }

        /// <summary>
        /// Any state other than rbtnOrderByNumber checked maps to the pre-number order.
        /// </summary>
        public ucAutoOutgoingCall.eOrderForCallNumber GetOrderForCallNumber()
        {
            if (rbtnOrderByNumber.Checked)
                return ucAutoOutgoingCall.eOrderForCallNumber.eOrderByCallNumber;
            else
                return ucAutoOutgoingCall.eOrderForCallNumber.eOrderByPreCallNumber;
        }

        public bool GetActive()
        {
            return chBoxActive.Checked;
        }

        public bool GetLoop()
        {
            return chBoxLoop.Checked;
        }

        public bool ISAllChannel()
        {
            return chBoxAllChannel.Checked;
        }

        #endregion

        /// <summary>
        /// Closes without validation. The designer gives btnCancel DialogResult.Cancel, so the
        /// caller can ignore the getters.
        /// </summary>
        private void btnCancel_Click(object sender, EventArgs e)
        {
            Close();
        }

        private void btnAddRowInDgvNumber_Click(object sender, EventArgs e)
        {
            dgvNumber.Rows.Add();
        }

        private void btnAddRowInDgvPreNumber_Click(object sender, EventArgs e)
        {
            dgvPreNumber.Rows.Add();
        }

        private void btnAddRowInDgvScheduling_Click(object sender, EventArgs e)
        {
            dgvScheduling.Rows.Add();
        }

        /// <summary>
        /// Removes the rows selected in the number grid. The grid uses full-row selection, so
        /// selecting a cell selects its row.
        /// </summary>
        private void btnDeletRowFromDgvNumber_Click(object sender, EventArgs e)
        {
            foreach(DataGridViewRow row in dgvNumber.SelectedRows)
            {
                dgvNumber.Rows.Remove(row);
            }
        }

        private void btnDeleteRowFromDgvPreNumber_Click(object sender, EventArgs e)
        {
            foreach (DataGridViewRow row in dgvPreNumber.SelectedRows)
            {
                dgvPreNumber.Rows.Remove(row);
            }
        }

        private void btnDeleteRowFromDgvScheduling_Click(object sender, EventArgs e)
        {
            foreach (DataGridViewRow row in dgvScheduling.SelectedRows)
            {
                dgvScheduling.Rows.Remove(row);
            }
        }
    }
}
