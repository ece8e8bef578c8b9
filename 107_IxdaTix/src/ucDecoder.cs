/*
 * Loads call-center messages and the pattern rows for one physical layer id, then shows how a
 * message matches those patterns. Init must run after the constructor: LoadTables picks a table,
 * LoadPattern fills dgvPattern, and GetRandomMessage needs both, because message queries use the
 * selected table and FindPattern reads the pattern rows. Each change to the message text rebuilds
 * dgvChars and reruns FindPattern, which sets m_ActivePatternRow. Clicking a character in dgvChars
 * edits that row's format, and any cell edit in dgvPattern rebuilds m_arrRows from every pattern
 * row.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;

namespace IxdaTix
{
    public partial class ucDecoder : UserControl
    {
        /// <summary>
        /// Rebuilt from scratch by dgvPattern_CellValueChanged, so it mirrors the grid's rows apart
        /// from the trailing new-row placeholder.
        /// </summary>
        public Collection<clsRow> m_arrRows = new Collection<clsRow> ();
        /// <summary>
        /// Passed to every database query here and stored in each clsRow.
        /// </summary>
        public string m_strPhysicalLayerId = "";

        /// <summary>
        /// Set by FindPattern to the matching pattern row; dgvChars_CellClick reads and writes its
        /// format cell (index 14).
        /// </summary>
        DataGridViewRow m_ActivePatternRow = new DataGridViewRow();

        public ucDecoder(string strPhysiacalLayerId)
        {
            InitializeComponent();
            // Stored after InitializeComponent; nothing loads until Init is called.
            m_strPhysicalLayerId = strPhysiacalLayerId;
        }

        public void Init()
        {
            // Order matters: the table must be selected and the patterns loaded before a message
            // is fetched and matched.
            LoadTables();
            LoadPattern();
            GetRandomMessage();
        }

        private void LoadTables()
        {
            List<string> arrTableName = clsGlobal.g_Database.GetAllCallCenterTables();

            for(int i = 0; i < arrTableName.Count; i++)
            {
                cmbBoxTableName.Items.Add(arrTableName[i]);
            }

            if(arrTableName.Count > 0)
            {
                // Selects the last name in the returned list, so a message can be fetched without
                // user action.
                cmbBoxTableName.SelectedIndex = arrTableName.Count - 1;
            }
        }

        private void btnRandomMessage_Click(object sender, EventArgs e)
        {
            GetRandomMessage();
        }

        private void GetRandomMessage()
        {
            // Both the random and manual queries are keyed by the table name, so an empty
            // selection stops here.
            if (cmbBoxTableName.Text.Length == 0)
            {
                MessageBox.Show("Please select a table.");
                return;
            }

            string strEx = "";
            // strEx is filled by the database call on failure. Assigning Text raises
            // txtBoxMessage_TextChanged before the error check below runs.
            txtBoxMessage.Text = clsGlobal.g_Database.GetRandomRawMessage(cmbBoxTableName.Text, m_strPhysicalLayerId, ref strEx);

            if(strEx.Length > 0)
            {
                AddLog("ex in Get random msg : " + strEx);
                return;
            }

            // The placeholder assignment raises TextChanged again, so its characters are laid out
            // like a real message.
            if (txtBoxMessage.Text == "") txtBoxMessage.Text = "No Message!";
            else
            {
                CreateColumnOfDVGOFChars();
                AddRowInDGVChars();
                FindPattern();
            }
        }

        private void btnManualMessage_Click(object sender, EventArgs e)
        {
            listBoxManualMessageSelection.Items.Clear();

            string strError = "";

            // Fetches every message of the selected table for this layer so the user can pick one.
            List<string> arrMessages = clsGlobal.g_Database.GetAllMessage(cmbBoxTableName.Text, m_strPhysicalLayerId, ref strError);

            if(arrMessages.Count == 0)
            {
                // With no messages the selection list stays hidden and only the placeholder is
                // shown.
                txtBoxMessage.Text = "No Message!";
                return;
            }

            listBoxManualMessageSelection.Visible = true;
            for(int i = 0; i < arrMessages.Count; i++)
            {
                listBoxManualMessageSelection.Items.Add(arrMessages[i]);
            }
        }

        private void listBoxManualMessageSelection_MouseDoubleClick(object sender, MouseEventArgs e)
        {
            if (listBoxManualMessageSelection.SelectedItem == null) return;

            // Assigning Text below raises txtBoxMessage_TextChanged, which redraws dgvChars and
            // reruns FindPattern.
            listBoxManualMessageSelection.Visible = false;
            txtBoxMessage.Text = listBoxManualMessageSelection.SelectedItem.ToString();
        }
        
        /// <summary>
        /// Toggles a whole pattern row between editable, using each column's default colours, and
        /// read-only in grey, so only the matching pattern can be edited.
        /// </summary>
        private void EnableDVGPatternRows(int iRowIndex, bool bEnable)
        {
            for (int i = 0; i < dgvPattern.Columns.Count; i++)
            {
                dgvPattern.Rows[iRowIndex].Cells[i].ReadOnly = !bEnable;

                if (bEnable)
                {
                    dgvPattern.Rows[iRowIndex].Cells[i].Style.BackColor = dgvPattern.Rows[iRowIndex].Cells[i].OwningColumn.DefaultCellStyle.BackColor;
                    dgvPattern.Rows[iRowIndex].Cells[i].Style.ForeColor = dgvPattern.Rows[iRowIndex].Cells[i].OwningColumn.DefaultCellStyle.ForeColor;
                }

                else
                {
                    dgvPattern.Rows[iRowIndex].Cells[i].Style.BackColor = Color.LightGray;
                    dgvPattern.Rows[iRowIndex].Cells[i].Style.ForeColor = Color.DarkGray;
                }
            }

            dgvPattern.Refresh();
        }

        private void FindPattern()
        {
            bool bFind = false;

            // Skips the last grid row, which is the new-row placeholder. Each row is greyed first
            // and re-enabled only if a key matches.
            for (int i = 0; i < dgvPattern.Rows.Count - 1; i++)
            {
                EnableDVGPatternRows(i, false);
                string strKey = dgvPattern.Rows[i].Cells[2].Value == null ? "" : dgvPattern.Rows[i].Cells[2].Value.ToString();
                // Keys are comma-separated substrings. With keys "ABC,XY" and message "12XY3",
                // "ABC" does not occur but "XY" does, so the row is enabled. Empty pieces, as in
                // "A,,B", are skipped.
                string[] strKeys = strKey.Split(',');
                foreach (string str in strKeys)
                {
                    if (str.Length == 0) continue;

                    if (txtBoxMessage.Text.Contains(str))
                    {
                        EnableDVGPatternRows(i, true);
                        // If several rows match, the later row overwrites this, so the last
                        // matching row becomes active.
                        m_ActivePatternRow = dgvPattern.Rows[i];
                        bFind = true;
                    }
                }
            }

            //not found
            if(!bFind)
            {
                // Falls back to the first row with no key. This loop also covers the trailing
                // new-row, whose empty key qualifies too.
                for(int i = 0; i < dgvPattern.Rows.Count; i++)
                {
                    string strKey = dgvPattern.Rows[i].Cells[2].Value == null ? "" : dgvPattern.Rows[i].Cells[2].Value.ToString();
                    if(strKey.Length == 0)
                    {
                        EnableDVGPatternRows(i, true);
                        m_ActivePatternRow = dgvPattern.Rows[i];
                        break;
                    }
                }
            }
        }

        /// <summary>
        /// One column per character, named ch0, ch1… and headed with its index. A message "AB"
        /// gives two columns, ch0 and ch1.
        /// </summary>
        private void CreateColumnOfDVGOFChars()
        {
            dgvChars.Columns.Clear();
            for (int i = 0; i < txtBoxMessage.Text.Length; i++)
            {
                dgvChars.Columns.Add("ch" + i.ToString() , i.ToString ());
                dgvChars.Columns[i].Width = 20;
            }
        }

        /// <summary>
        /// Builds exactly two rows: row 0 holds the indices and row 1 the characters. For "AB" that
        /// is "0","1" over "A","B". The column count must already equal the text length, so
        /// CreateColumnOfDVGOFChars runs first.
        /// </summary>
        private void AddRowInDGVChars()
        {
            dgvChars.Rows.Clear();

            dgvChars.Rows.Add ();
            for(int i = 0; i < dgvChars.Columns.Count; i++)
            {
                dgvChars.Rows[0].Cells[i].Value = i.ToString();
            }

            dgvChars.Rows.Add();
            for (int i = 0; i < dgvChars.Columns.Count; i++)
            {
                dgvChars.Rows[1].Cells[i].Value = txtBoxMessage.Text[i].ToString();
            }
        }

        private void LoadPattern()
        {
            string strError = "";

            // Clearing leaves only the new-row placeholder, so after each Add the real row is at
            // Rows.Count - 2.
            dgvPattern.Rows.Clear();

            DataSet ds = new DataSet();
            if(clsGlobal.g_Database.GetPatternName (m_strPhysicalLayerId, ref ds, ref strError))
            {
                for(int i = 0; i < ds.Tables[0].Rows.Count; i++)
                {
                    dgvPattern.Rows.Add();
                    // Values go into the text columns 0, 2, 4 … 14. The odd-numbered columns are
                    // the "+" buttons handled in dgvPattern_CellContentClick. Each assignment
                    // raises CellValueChanged, which rebuilds m_arrRows.
                    dgvPattern.Rows[dgvPattern.Rows.Count - 2].Cells[0].Value = ds.Tables[0].Rows[i]["TF_Id"].ToString();
                    dgvPattern.Rows[dgvPattern.Rows.Count - 2].Cells[1].Value = ds.Tables[0].Rows[i]["chPatternName"].ToString();
                    dgvPattern.Rows[dgvPattern.Rows.Count - 2].Cells[2].Value = ds.Tables[0].Rows[i]["chPatternKey"].ToString();
                    dgvPattern.Rows[dgvPattern.Rows.Count - 2].Cells[4].Value = ds.Tables[0].Rows[i]["chFilter"].ToString();
                    dgvPattern.Rows[dgvPattern.Rows.Count - 2].Cells[6].Value = ds.Tables[0].Rows[i]["chTransfer"].ToString();
                    dgvPattern.Rows[dgvPattern.Rows.Count - 2].Cells[8].Value = ds.Tables[0].Rows[i]["chInternal"].ToString();
                    dgvPattern.Rows[dgvPattern.Rows.Count - 2].Cells[10].Value = ds.Tables[0].Rows[i]["chIsNotAnswer"].ToString();
                    dgvPattern.Rows[dgvPattern.Rows.Count - 2].Cells[12].Value = ds.Tables[0].Rows[i]["chRowSpliter"].ToString();
                    dgvPattern.Rows[dgvPattern.Rows.Count - 2].Cells[14].Value = ds.Tables[0].Rows[i]["chPatternFormat"].ToString();
                }
            }

            else
            {
                // On failure the grid stays empty and the error goes only to the log list, which
                // is hidden unless shown.
                AddLog("ex in GetPattern : " + strError);
            }

            SetDGVToolTip();
        }

        private void SetDGVToolTip()
        {
            // Each real cell's tooltip is its current text. This reruns after format edits so the
            // tooltips stay current.
            for (int i = 0; i < dgvPattern.Rows.Count - 1; i++)
            {
                for (int j = 0; j < dgvPattern.Columns.Count; j++)
                {
                    dgvPattern.Rows[i].Cells[j].ToolTipText = dgvPattern.Rows[i].Cells[j].Value == null ? "" : dgvPattern.Rows[i].Cells[j].Value.ToString();
                }
            }
        }

        private void dgvPattern_CellContentClick(object sender, DataGridViewCellEventArgs e)
        {
            DataGridView dgv = (DataGridView)sender;

            // Only the "+" button columns react. The header row (RowIndex -1) is ignored.
            if (dgv.Columns[e.ColumnIndex] is DataGridViewButtonColumn)
            {
                if (e.RowIndex < 0) return;

                // Add Key
                if (e.ColumnIndex == 3)
                {
                    AddKey(e);
                }

                // Add Filter
                else if (e.ColumnIndex == 5)
                {
                    AddFilter(e);
                }

                // Add Transfer
                else if (e.ColumnIndex == 7)
                {
                    AddTransfer(e);
                }

                // Add IsInternal
                else if (e.ColumnIndex == 9)
                {
                    AddIsInternal(e);
                }

                // Add IsNotAnswer
                else if (e.ColumnIndex == 11)
                {
                    AddNoAnswer(e);
                }

                // Add RowSpliter
                else if (e.ColumnIndex == 13)
                {
                    AddRowSpliter(e);
                }

                else if (e.ColumnIndex == 15)
                {
                    SetFormat(e);
                }
            }
        }

        private void AddKey(DataGridViewCellEventArgs e)
        {
            // The dialog is modal, so m_strItem is read only after the user closes it.
            frmAddItem frm = new frmAddItem("Keys");
            frm.ShowDialog();

            string strValue = dgvPattern.Rows[e.RowIndex].Cells[2].Value == null ? "" : dgvPattern.Rows[e.RowIndex].Cells[2].Value.ToString();
            if (frm.m_strItem.Length > 0)
            {
                // Appends the new item comma-separated to the existing keys. "A" plus "B" gives
                // "A,B". An empty item leaves the value as it was. The write still raises
                // CellValueChanged.
                if (strValue.Length > 0) strValue += ",";
                strValue += frm.m_strItem;
            }
            dgvPattern.Rows[e.RowIndex].Cells[2].Value = strValue;
            frm.Close();

            return;
        }

        private void AddFilter(DataGridViewCellEventArgs e)
        {
            frmAddItem frm = new frmAddItem("Filters");
            frm.ShowDialog();

            // Same append rule as AddKey, applied to the filter cell.
            string strValue = dgvPattern.Rows[e.RowIndex].Cells[4].Value == null ? "" : dgvPattern.Rows[e.RowIndex].Cells[4].Value.ToString();
            if (frm.m_strItem.Length > 0)
            {
                if (strValue.Length > 0) strValue += ",";
                strValue += frm.m_strItem;
            }
            dgvPattern.Rows[e.RowIndex].Cells[4].Value = strValue;
            frm.Close();

            return;
        }

        private void AddTransfer(DataGridViewCellEventArgs e)
        {
            frmAddItem frm = new frmAddItem("Transfer");
            frm.ShowDialog();

            // Same append rule as AddKey, applied to the transfer cell.
            string strValue = dgvPattern.Rows[e.RowIndex].Cells[6].Value == null ? "" : dgvPattern.Rows[e.RowIndex].Cells[6].Value.ToString();
            if (frm.m_strItem.Length > 0)
            {
                if (strValue.Length > 0) strValue += ",";
                strValue += frm.m_strItem;
            }
            dgvPattern.Rows[e.RowIndex].Cells[6].Value = strValue;
            frm.Close();

            return;
        }

        private void AddIsInternal(DataGridViewCellEventArgs e)
        {
            frmAddItem frm = new frmAddItem("Is Internal");
            frm.ShowDialog();

            // Same append rule as AddKey, applied to the internal cell.
            string strValue = dgvPattern.Rows[e.RowIndex].Cells[8].Value == null ? "" : dgvPattern.Rows[e.RowIndex].Cells[8].Value.ToString();
            if (frm.m_strItem.Length > 0)
            {
                if (strValue.Length > 0) strValue += ",";
                strValue += frm.m_strItem;
            }
            dgvPattern.Rows[e.RowIndex].Cells[8].Value = strValue;
            frm.Close();

            return;
        }

        private void AddNoAnswer(DataGridViewCellEventArgs e)
        {
            frmAddItem frm = new frmAddItem("No Answer");
            frm.ShowDialog();

            // Same append rule as AddKey, applied to the no-answer cell.
            string strValue = dgvPattern.Rows[e.RowIndex].Cells[10].Value == null ? "" : dgvPattern.Rows[e.RowIndex].Cells[10].Value.ToString();
            if (frm.m_strItem.Length > 0)
            {
                if (strValue.Length > 0) strValue += ",";
                strValue += frm.m_strItem;
            }
            dgvPattern.Rows[e.RowIndex].Cells[10].Value = strValue;
            frm.Close();

            return;
        }

        private void AddRowSpliter(DataGridViewCellEventArgs e)
        {
            frmAddItem frm = new frmAddItem("Row Spliter");
            frm.ShowDialog();

            // Same append rule as AddKey, applied to the row-splitter cell.
            string strValue = dgvPattern.Rows[e.RowIndex].Cells[12].Value == null ? "" : dgvPattern.Rows[e.RowIndex].Cells[12].Value.ToString();
            if (frm.m_strItem.Length > 0)
            {
                if (strValue.Length > 0) strValue += ",";
                strValue += frm.m_strItem;
            }
            dgvPattern.Rows[e.RowIndex].Cells[12].Value = strValue;
            frm.Close();

            return;
        }
        
        private void SetFormat(DataGridViewCellEventArgs e)
        {
            // Unlike the Add methods, the format is replaced: the dialog gets the current format
            // and its result overwrites the cell.
            frmFormat frm = new frmFormat(dgvPattern.Rows[e.RowIndex].Cells[14].Value == null ? "" : dgvPattern.Rows[e.RowIndex].Cells[14].Value.ToString());
            frm.ShowDialog();
            dgvPattern.Rows[e.RowIndex].Cells[14].Value = frm.m_strFormat;
            frm.Close();
            return;
        }


        private void AddLog(string strLog)
        {
            lBoxLog.Items.Add(strLog);
            // Scrolls so the newest entry is visible.
            lBoxLog.TopIndex = lBoxLog.Items.Count - 1;
        }

        private void dgvChars_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            // Marks the clicked character in red, both selected and unselected, so it stays
            // visible after focus moves.
            dgvChars.Rows[e.RowIndex].Cells[e.ColumnIndex].Style.SelectionBackColor = Color.Red;
            dgvChars.Rows[e.RowIndex].Cells[e.ColumnIndex].Style.BackColor = Color.Red;

            string strInput = m_ActivePatternRow.Cells[14].Value == null? "" : m_ActivePatternRow.Cells[14].Value.ToString();

            // The clicked column index is the character position in the message. It is passed with
            // the active pattern's format, and the dialog's result becomes the new format.
            frmStartIndex frm = new frmStartIndex(strInput , e.ColumnIndex.ToString ());
            frm.ShowDialog();
            // This writes to a dgvPattern cell when the active row came from FindPattern, so
            // CellValueChanged rebuilds m_arrRows.
            m_ActivePatternRow.Cells[14].Value = frm.m_strFormat;
            frm.Close();

            SetDGVToolTip();
        }

        private void chBoxShowLog_CheckedChanged(object sender, EventArgs e)
        {
            lBoxLog.Visible = chBoxShowLog.Checked;
        }

        /// <summary>
        /// Any single cell change rebuilds the whole collection, skipping the new-row placeholder.
        /// </summary>
        private void dgvPattern_CellValueChanged(object sender, DataGridViewCellEventArgs e)
        {
            m_arrRows.Clear();
            for (int i = 0; i < dgvPattern.Rows.Count - 1; i++)
            {
                // The argument order differs from the column order: name (1), key (2), format
                // (14), filter (4), transfer (6), internal (8), no answer (10), splitter (12),
                // then the layer id. Null cells become "".
                clsRow Row = new clsRow(dgvPattern.Rows[i].Cells[1].Value == null ? "" : dgvPattern.Rows[i].Cells[1].Value.ToString(),
                                        dgvPattern.Rows[i].Cells[2].Value == null ? "" : dgvPattern.Rows[i].Cells[2].Value.ToString(),
                                        dgvPattern.Rows[i].Cells[14].Value == null ? "" : dgvPattern.Rows[i].Cells[14].Value.ToString(),
                                        dgvPattern.Rows[i].Cells[4].Value == null ? "" : dgvPattern.Rows[i].Cells[4].Value.ToString(),
                                        dgvPattern.Rows[i].Cells[6].Value == null ? "" : dgvPattern.Rows[i].Cells[6].Value.ToString(),
                                        dgvPattern.Rows[i].Cells[8].Value == null ? "" : dgvPattern.Rows[i].Cells[8].Value.ToString(),
                                        dgvPattern.Rows[i].Cells[10].Value == null ? "" : dgvPattern.Rows[i].Cells[10].Value.ToString(),
                                        dgvPattern.Rows[i].Cells[12].Value == null ? "" : dgvPattern.Rows[i].Cells[12].Value.ToString(),
                                        m_strPhysicalLayerId);

                m_arrRows.Add(Row);
            }
        }

        private void txtBoxMessage_TextChanged(object sender, EventArgs e)
        {
            // Setting the placeholder re-enters this handler with non-empty text, which then takes
            // the else branch.
            if (txtBoxMessage.Text == "") txtBoxMessage.Text = "No Message!";
            else
            {
                CreateColumnOfDVGOFChars();
                AddRowInDGVChars();
                FindPattern();
            }
        }
    }
}
