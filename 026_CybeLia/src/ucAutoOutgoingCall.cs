/*
 * Shows one grid row per channel holding automatic outgoing-call settings and copies those
 * settings between the grid and the clsDatabase object built from the constructor's connection
 * string. Each row is keyed by the channel id stored in its Tag, and every load, edit, delete and
 * save finds rows through that Tag. LoadNewSetting adds default rows for channels the grid lacks.
 * LoadSetting then fills the grid one column at a time from per-setting lists. The context menu
 * edits rows through a frmOutgoingSetting dialog or deletes them, and SaveSetting writes every row
 * back; call order goes between display text and enum through the two GetOrderForCallNumber
 * overloads.
 */
using DraleDor;
using System;
using System.Windows.Forms;

namespace CybeLia
{
    public partial class ucAutoOutgoingCall : UserControl
    {
        /// <summary>
        /// These two strings are what the order column displays and what the text-to-enum
        /// conversions compare against; any cell text other than the first one is read as the
        /// pre-number order.
        /// </summary>
        public const string m_dgvVal_OrderByNumber = "بر اساس شماره";
        public const string m_dgvVal_OrderByPreNumber = "بر اساس پیش شماره";

        /// <summary>
        /// LoadColumn casts the stored integer straight to this enum, so only 0 maps to the
        /// by-number order and any other stored value shows as pre-number.
        /// </summary>
        public enum eOrderForCallNumber
        {
            eOrderByCallNumber = 0,
            eOrderByPreCallNumber = 1,
        }

        #region ColumnIndex

        /// <summary>
        /// These indexes must follow the order in which the designer adds columns to the grid;
        /// changing one side without the other makes every read and write below hit the wrong cell.
        /// </summary>
        const int m_colChannel = 0;
        const int m_colActive = 1;
        const int m_colLoop = 2;
        const int m_colSchedulingToCall = 3;
        const int m_colTimeBetween2Calls = 4;
        const int m_colTimeBeforeOnhook = 5;
        const int m_colPreCallNumber = 6;
        const int m_colCallNumbers = 7;
        const int m_colOrderForCallNumber = 8;
        const int m_colLasNumber = 9;

        #endregion

        /// <summary>
        /// Created once in the constructor and used by every load, save and delete.
        /// </summary>
        clsDatabase m_DBMng = null;

        public ucAutoOutgoingCall(string strConnectionString)
        {
            InitializeComponent();

            m_DBMng = new clsDatabase(strConnectionString);
        }

        /// <summary>
        /// Deletes each selected row from the database by its Tag id and removes it from the grid
        /// only when that delete succeeds, so a row whose delete failed stays visible. One summary
        /// message follows; with nothing selected the loop is skipped and the success message is
        /// shown.
        /// </summary>
        private void deleteToolStripMenuItem_Click(object sender, EventArgs e)
        {
            bool bResult = true;
            foreach (DataGridViewRow row in dgvOutgoingSetting.SelectedRows)
            {
                bool bCurrentResult = m_DBMng.DeleteSetting(row.Tag.ToString());

                if (bCurrentResult)
                    dgvOutgoingSetting.Rows.Remove(row);

                // The &= keeps the result false once any delete fails; results true, false, true
                // give false.
                bResult &= bCurrentResult;
            }

            if (bResult)
            { MessageBox.Show("حذف با موفقیت"); }
            else
            { MessageBox.Show("خطا در حذف"); }
        }

        /// <summary>
        /// Prefills the dialog from the first selected row only, then, on OK, copies the dialog's
        /// values into every grid row when its all-channel choice is set, or into each selected row
        /// otherwise. Only grid cells change here; nothing reaches the database until SaveSetting
        /// runs, and the channel and last-number columns are left as they were.
        /// </summary>
        private void editToolStripMenuItem_Click(object sender, EventArgs e)
        {
            if (dgvOutgoingSetting.SelectedRows.Count > 0)
            {
                // Each cell is read with Value.ToString(), so these columns need non-null values
                // such as the empty-string defaults LoadNewSetting writes.
                frmOutgoingSetting outgoingSetting = new frmOutgoingSetting(dgvOutgoingSetting.SelectedRows[0].Cells[m_colSchedulingToCall].Value.ToString(), // strSchedulingToCall
                                                                            dgvOutgoingSetting.SelectedRows[0].Cells[m_colTimeBetween2Calls].Value.ToString(), // strTimeBetween2Calls
                                                                            dgvOutgoingSetting.SelectedRows[0].Cells[m_colTimeBeforeOnhook].Value.ToString(), // strTimeBeforeOnhook
                                                                            Convert.ToBoolean(dgvOutgoingSetting.SelectedRows[0].Cells[m_colLoop].Value), // bLoop
                                                                            Convert.ToBoolean(dgvOutgoingSetting.SelectedRows[0].Cells[m_colActive].Value), // bActive
                                                                            dgvOutgoingSetting.SelectedRows[0].Cells[m_colPreCallNumber].Value.ToString(), // strPreNumbers
                                                                            dgvOutgoingSetting.SelectedRows[0].Cells[m_colCallNumbers].Value.ToString(), // strNumbers
                                                                            GetOrderForCallNumber(dgvOutgoingSetting.SelectedRows[0].Cells[m_colOrderForCallNumber].Value.ToString()));// OrderForCallNumber

                if (outgoingSetting.ShowDialog() == DialogResult.OK)
                {
                    string strSchedulingToCall = outgoingSetting.GetSchedulingToCall();
                    string strTimeBetween2Calls = outgoingSetting.GetTimeBetween2Calls();
                    string strTimeBeforeOnhook = outgoingSetting.GetTimeBeforeOnhook();
                    string strPreCallNumber = outgoingSetting.GetPreCallNumber();
                    string strCallNumbers = outgoingSetting.GetCallNumbers();
                    eOrderForCallNumber eLimitationsNumberOrder = outgoingSetting.GetOrderForCallNumber();
                    bool bActive = outgoingSetting.GetActive();
                    bool bLoop = outgoingSetting.GetLoop();
                    // This flag picks which rows the values below are copied into: all rows or
                    // only the selected ones.
                    bool bAllChannel = outgoingSetting.ISAllChannel();

                    if (bAllChannel)
                    {
                        for (int j = 0; j < dgvOutgoingSetting.Rows.Count; j++)
                        {
                            dgvOutgoingSetting.Rows[j].Cells[m_colSchedulingToCall].Value = strSchedulingToCall;
                            dgvOutgoingSetting.Rows[j].Cells[m_colTimeBetween2Calls].Value = strTimeBetween2Calls;
                            dgvOutgoingSetting.Rows[j].Cells[m_colTimeBeforeOnhook].Value = strTimeBeforeOnhook;
                            dgvOutgoingSetting.Rows[j].Cells[m_colLoop].Value = bLoop;
                            dgvOutgoingSetting.Rows[j].Cells[m_colActive].Value = bActive;
                            dgvOutgoingSetting.Rows[j].Cells[m_colPreCallNumber].Value = strPreCallNumber;
                            dgvOutgoingSetting.Rows[j].Cells[m_colCallNumbers].Value = strCallNumbers;
                            // The enum is turned back into display text so that SaveSetting and a
                            // later edit can parse it again.
                            dgvOutgoingSetting.Rows[j].Cells[m_colOrderForCallNumber].Value = GetOrderForCallNumber(eLimitationsNumberOrder);
                        }
                    }
                    else
                    {
                        for (int j = 0; j < dgvOutgoingSetting.SelectedRows.Count; j++)
                        {
                            dgvOutgoingSetting.SelectedRows[j].Cells[m_colSchedulingToCall].Value = strSchedulingToCall;
                            dgvOutgoingSetting.SelectedRows[j].Cells[m_colTimeBetween2Calls].Value = strTimeBetween2Calls;
                            dgvOutgoingSetting.SelectedRows[j].Cells[m_colTimeBeforeOnhook].Value = strTimeBeforeOnhook;
                            dgvOutgoingSetting.SelectedRows[j].Cells[m_colLoop].Value = bLoop;
                            dgvOutgoingSetting.SelectedRows[j].Cells[m_colActive].Value = bActive;
                            dgvOutgoingSetting.SelectedRows[j].Cells[m_colPreCallNumber].Value = strPreCallNumber;
                            dgvOutgoingSetting.SelectedRows[j].Cells[m_colCallNumbers].Value = strCallNumbers;
                            dgvOutgoingSetting.SelectedRows[j].Cells[m_colOrderForCallNumber].Value = GetOrderForCallNumber(eLimitationsNumberOrder);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Converts display text to the enum: only an exact match with the by-number constant gives
        /// eOrderByCallNumber; any other text, including an empty string, gives
        /// eOrderByPreCallNumber.
        /// </summary>
        eOrderForCallNumber GetOrderForCallNumber(string str)
        {
            if (str == m_dgvVal_OrderByNumber)
                return eOrderForCallNumber.eOrderByCallNumber;
            else
                return eOrderForCallNumber.eOrderByPreCallNumber;
        }

        /// <summary>
        /// The inverse of the overload above: eOrderByCallNumber gives the by-number text, and
        /// every other enum value gives the pre-number text.
        /// </summary>
        string GetOrderForCallNumber(eOrderForCallNumber eOrder)
        {
            if (eOrder == eOrderForCallNumber.eOrderByCallNumber)
                return m_dgvVal_OrderByNumber;
            else
                return m_dgvVal_OrderByPreNumber;
        }

        /// <summary>
        /// Adds a default row for each channel from ReadChannels whose id is not yet any row's Tag.
        /// The comparison lowercases both sides, so "AB" and "ab" count as the same channel, and
        /// calling this again adds no duplicates. Rows already in the grid are left untouched. A
        /// new row is inactive, not looping, has empty text settings, "-" as last number and the
        /// by-number order.
        /// </summary>
        public void LoadNewSetting()
        {
            System.Collections.Generic.List<clsDatabase.clsChannel> rowsChannel = m_DBMng.ReadChannels();

            for (int i = 0; i < rowsChannel.Count; i++)
            {
                bool bExist = false;

                for (int j = 0; j < dgvOutgoingSetting.Rows.Count; j++)
                {
                    if (rowsChannel[i].m_strTF_Id.ToLower() == dgvOutgoingSetting.Rows[j].Tag.ToString().ToLower())
                    {
                        bExist = true;
                        break;
                    }

                }

                if (!bExist)
                {

                    // AllowUserToAddRows is false, so the grid has no trailing new-row placeholder
                    // and Count - 1 addresses the row just added.
                    dgvOutgoingSetting.Rows.Add();

                    dgvOutgoingSetting.Rows[dgvOutgoingSetting.Rows.Count - 1].Tag = rowsChannel[i].m_strTF_Id;
                    dgvOutgoingSetting.Rows[dgvOutgoingSetting.Rows.Count - 1].Cells[m_colChannel].Value = rowsChannel[i].m_strName;
                    dgvOutgoingSetting.Rows[dgvOutgoingSetting.Rows.Count - 1].Cells[m_colActive].Value = false;
                    dgvOutgoingSetting.Rows[dgvOutgoingSetting.Rows.Count - 1].Cells[m_colLoop].Value = false;
                    dgvOutgoingSetting.Rows[dgvOutgoingSetting.Rows.Count - 1].Cells[m_colSchedulingToCall].Value = "";
                    dgvOutgoingSetting.Rows[dgvOutgoingSetting.Rows.Count - 1].Cells[m_colTimeBetween2Calls].Value = "";
                    dgvOutgoingSetting.Rows[dgvOutgoingSetting.Rows.Count - 1].Cells[m_colTimeBeforeOnhook].Value = "";
                    dgvOutgoingSetting.Rows[dgvOutgoingSetting.Rows.Count - 1].Cells[m_colLasNumber].Value = "-";
                    dgvOutgoingSetting.Rows[dgvOutgoingSetting.Rows.Count - 1].Cells[m_colPreCallNumber].Value = "";
                    dgvOutgoingSetting.Rows[dgvOutgoingSetting.Rows.Count - 1].Cells[m_colCallNumbers].Value = "";
                    dgvOutgoingSetting.Rows[dgvOutgoingSetting.Rows.Count - 1].Cells[m_colOrderForCallNumber].Value = m_dgvVal_OrderByNumber;

                }
            }
        }

        /// <summary>
        /// Merges each setting into the grid as its own list, one column per call. A row first
        /// created by one of these calls has only its channel name and that call's column set until
        /// a later call fills another column for the same id.
        /// </summary>
        public void LoadSetting()
        {
            //SchedulingToCall
            LoadColumn(m_DBMng.ReadSetting_AllSchedulingToCall(), m_colSchedulingToCall);

            //TimeBetween2Calls
            LoadColumn(m_DBMng.ReadSetting_AllTimeBetween2Calls(), m_colTimeBetween2Calls);

            //TimeBeforeOnHook
            LoadColumn(m_DBMng.ReadSetting_AllTimeBeforeOnHook(), m_colTimeBeforeOnhook);

            //Active
            LoadColumn(m_DBMng.ReadSetting_AllActive(), m_colActive);

            //Loop
            LoadColumn(m_DBMng.ReadSetting_AllLoop(), m_colLoop);

            //LastNumber
            LoadColumn(m_DBMng.ReadSetting_AllLastNumber(), m_colLasNumber);

            //PreCallNumbers
            LoadColumn(m_DBMng.ReadSetting_AllPreCallNumbers(), m_colPreCallNumber);

            //CallNumbers
             LoadColumn(m_DBMng.ReadSetting_AllCallNumbers(), m_colCallNumbers);

            //OrderForCallNumbers
            LoadColumn(m_DBMng.ReadSetting_AllOrderForNumbers(), m_colOrderForCallNumber);

        }

        /// <summary>
        /// For each list entry, looks for the row whose Tag equals m_strRecordIdPointer ignoring
        /// case and writes the entry there, converted to suit the column. Durations get the integer
        /// value, active and loop get Convert.ToBoolean of the integer (0 gives false, 3 gives
        /// true), the order column gets display text, and every other column gets the string value
        /// with null turned into "". An entry with no matching row gets a new row named through
        /// GetChannelName, with only this column filled.
        /// </summary>
        void LoadColumn(System.Collections.ObjectModel.Collection<clsGeneralSetting.clsRow> list, int iColumnIndex)
        {
            for (int i = 0; i < list.Count; i++)
            {
                bool bExist = false;

                for (int k = 0; k < dgvOutgoingSetting.Rows.Count; k++)
                {

                    if (dgvOutgoingSetting.Rows[k].Tag.ToString().ToLower() == list[i].m_strRecordIdPointer.ToLower())
                    {
                        bExist = true;

                        // The column decides which clsRow field is used: m_iIntValue for
                        // durations, flags and order, and m_strStrValue for everything else.
                        if (iColumnIndex == m_colTimeBetween2Calls || iColumnIndex == m_colTimeBeforeOnhook)
                        {
                            dgvOutgoingSetting.Rows[k].Cells[iColumnIndex].Value = list[i].m_iIntValue;
                        }
                        else if (iColumnIndex == m_colLoop || iColumnIndex == m_colActive)
                        {
                            dgvOutgoingSetting.Rows[k].Cells[iColumnIndex].Value = Convert.ToBoolean(list[i].m_iIntValue);
                        }
                        else if (iColumnIndex == m_colOrderForCallNumber)
                        {
                            // The cast does no range check; a stored 5 is not eOrderByCallNumber,
                            // so it shows as the pre-number text.
                            eOrderForCallNumber eOrder = (eOrderForCallNumber)list[i].m_iIntValue;

                            if (eOrder == eOrderForCallNumber.eOrderByCallNumber)
                                dgvOutgoingSetting.Rows[k].Cells[iColumnIndex].Value = ucAutoOutgoingCall.m_dgvVal_OrderByNumber;
                            else
                                dgvOutgoingSetting.Rows[k].Cells[iColumnIndex].Value = ucAutoOutgoingCall.m_dgvVal_OrderByPreNumber;
                        }
                        else
                        {
                            dgvOutgoingSetting.Rows[k].Cells[iColumnIndex].Value = (list[i].m_strStrValue == null) ? "" : list[i].m_strStrValue;
                        }

                        // Stops at the first matching row, so if two rows shared a Tag only the
                        // first one would be updated.
                        break;
                    }

                }

                if (!bExist)
                {
                    dgvOutgoingSetting.Rows.Add();

                    dgvOutgoingSetting.Rows[dgvOutgoingSetting.Rows.Count - 1].Tag = list[i].m_strRecordIdPointer;
                    dgvOutgoingSetting.Rows[dgvOutgoingSetting.Rows.Count - 1].Cells[m_colChannel].Value = m_DBMng.GetChannelName(list[i].m_strRecordIdPointer);

                    if (iColumnIndex == m_colTimeBetween2Calls || iColumnIndex == m_colTimeBeforeOnhook)
                    {
                        dgvOutgoingSetting.Rows[dgvOutgoingSetting.Rows.Count - 1].Cells[iColumnIndex].Value = list[i].m_iIntValue;
                    }
                    else if (iColumnIndex == m_colLoop || iColumnIndex == m_colActive)
                    {
                        dgvOutgoingSetting.Rows[dgvOutgoingSetting.Rows.Count - 1].Cells[iColumnIndex].Value = Convert.ToBoolean(list[i].m_iIntValue);
                    }
                    else if (iColumnIndex == m_colOrderForCallNumber)
                    {
                        eOrderForCallNumber eOrder = (eOrderForCallNumber)list[i].m_iIntValue;

                        if (eOrder == eOrderForCallNumber.eOrderByCallNumber)
                            dgvOutgoingSetting.Rows[dgvOutgoingSetting.Rows.Count - 1].Cells[iColumnIndex].Value = m_dgvVal_OrderByNumber;
                        else
                            dgvOutgoingSetting.Rows[dgvOutgoingSetting.Rows.Count - 1].Cells[iColumnIndex].Value = m_dgvVal_OrderByPreNumber;
                    }
                    else
                    {
                        dgvOutgoingSetting.Rows[dgvOutgoingSetting.Rows.Count - 1].Cells[iColumnIndex].Value = (list[i].m_strStrValue == null) ? "" : list[i].m_strStrValue;
                    }
                }
            }
        }

        /// <summary>
        /// Writes every grid row through AddSetting_AutoOutgoing, edited or not. A failed write
        /// does not stop the loop; the method returns false if any write failed. Empty duration
        /// text is saved as 0, and other text goes through Convert.ToInt32, so "30" becomes 30.
        /// Flags become 1 or 0, and a null last number is saved as "-".
        /// </summary>
        public bool SaveSetting()
        {
            bool bResult = true;

            for (int i = 0; i < dgvOutgoingSetting.Rows.Count; i++)
            {
                eOrderForCallNumber eOrder = eOrderForCallNumber.eOrderByCallNumber;

                // Uses the same rule as GetOrderForCallNumber(string): anything other than the
                // by-number text is saved as the pre-number order.
                if (dgvOutgoingSetting.Rows[i].Cells[m_colOrderForCallNumber].Value.ToString() == m_dgvVal_OrderByNumber)
                {
                    eOrder = eOrderForCallNumber.eOrderByCallNumber;
                }
                else
                {
                    eOrder = eOrderForCallNumber.eOrderByPreCallNumber;
                }

                // The arguments are passed by position, so their order has to match the parameters
                // named in the trailing comments.
                bResult &= m_DBMng.AddSetting_AutoOutgoing(dgvOutgoingSetting.Rows[i].Tag.ToString(),// strRecordIdPointer
                                                           dgvOutgoingSetting.Rows[i].Cells[m_colSchedulingToCall].Value.ToString(),//  strSchedulingToCall
                                                           dgvOutgoingSetting.Rows[i].Cells[m_colTimeBetween2Calls].Value.ToString() == "" ? 0 : Convert.ToInt32(dgvOutgoingSetting.Rows[i].Cells[m_colTimeBetween2Calls].Value),// iTimeBetween2Calls
                                                           dgvOutgoingSetting.Rows[i].Cells[m_colTimeBeforeOnhook].Value.ToString() == "" ? 0 : Convert.ToInt32(dgvOutgoingSetting.Rows[i].Cells[m_colTimeBeforeOnhook].Value),// iTimeBeforeOnhook
                                                           Convert.ToBoolean(dgvOutgoingSetting.Rows[i].Cells[m_colLoop].Value) ? 1 : 0,// iLoop
                                                           Convert.ToBoolean(dgvOutgoingSetting.Rows[i].Cells[m_colActive].Value) ? 1 : 0,// iActive
                                                           dgvOutgoingSetting.Rows[i].Cells[m_colLasNumber].Value == null ? "-" : dgvOutgoingSetting.Rows[i].Cells[m_colLasNumber].Value.ToString(), // strLastNumber
                                                           dgvOutgoingSetting.Rows[i].Cells[m_colPreCallNumber].Value.ToString(),// strPreCallNumber
                                                           dgvOutgoingSetting.Rows[i].Cells[m_colCallNumbers].Value.ToString(), // strCallNumbers
                                                           eOrder); // eOrderForCallNumber
            }

            return bResult;
        }

    }
}
