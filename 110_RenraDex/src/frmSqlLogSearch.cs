/*
 * Builds a SQL SELECT over tblHW64Log from the filter controls and hands the text, possibly edited
 * by hand, back to the caller. Every filter control's change event calls CreateSearchQuery, which
 * rebuilds the whole query from the current control state, so the preview box always matches the
 * last change. Load fills the drop-downs with "All" at index 0, meaning no filter, and the subject
 * code and name lists are parallel and kept in step by index. The caller reads m_strSearchQuery
 * after the form closes; it stays empty unless Search was pressed.
 */
using static LanriLio.CXmlStructure;
using System;
using System.Linq;
using System.Windows.Forms;

namespace RenraDex
{
    public partial class frmSqlLogSearch : Form
    {
        /// <summary>
        /// Subject document from the caller; LoadSubject sorts its first group's subject list in
        /// place, so the caller sees the new order too.
        /// </summary>
        SubjectXmlDoc m_Subject = null;
        /// <summary>
        /// Result read by the caller after the form closes; only btnSearch_Click assigns it.
        /// </summary>
        public string m_strSearchQuery = "";

        public frmSqlLogSearch(LanriLio.CXmlStructure.SubjectXmlDoc subject, string strServerName)
        {
            InitializeComponent();
            m_Subject = subject;
            // The TextChanged handler is already wired by InitializeComponent, so a non-empty name
            // rebuilds the query before Load runs; the combo boxes are still empty (SelectedIndex
            // -1) then, so only the server filter appears.
            txtBoxServerName.Text = strServerName;
        }

        private void LoadSenderAndReceiver()
        {
            cmbBoxSender.Items.Clear();
            cmbBoxSender.Items.Add("All");
            cmbBoxSender.Items.Add("Card");
            cmbBoxSender.Items.Add("Service");
            cmbBoxSender.Items.Add("Client");
            // Selecting index 0 raises SelectedIndexChanged and rebuilds the query; "All" at index
            // 0 is skipped by the SelectedIndex > 0 tests in CreateSearchQuery.
            cmbBoxSender.SelectedIndex = 0;

            cmbBoxReceiver.Items.Clear();
            cmbBoxReceiver.Items.Add("All");
            cmbBoxReceiver.Items.Add("Card");
            cmbBoxReceiver.Items.Add("Service");
            cmbBoxReceiver.Items.Add("Client");
            cmbBoxReceiver.SelectedIndex = 0;
        }

        /// <summary>
        /// Reads only GroupList[0], so the document passed in must have at least one group.
        /// </summary>
        private void LoadSubject()
        {
            cmbBoxSubjectCode.Items.Clear();
            cmbBoxSubjectName.Items.Clear();

            cmbBoxSubjectCode.Items.Add("All");
            cmbBoxSubjectName.Items.Add("All");

            // Both combos are filled from this one sorted list, so item i in the code list and
            // item i in the name list belong to the same subject, with "All" at 0 in both; the two
            // subject handlers rely on this.
            m_Subject.GroupList[0].SubjectList.Sort(
                (x, y) => String.Compare(x.Name, y.Name)
            );

            foreach (var subject in m_Subject.GroupList[0].SubjectList)
            {
                cmbBoxSubjectCode.Items.Add(subject.Code);
                cmbBoxSubjectName.Items.Add(subject.Name);
            }
            // Raises cmbBoxSubjectName_SelectedIndexChanged, which moves the code combo to 0 as
            // well and rebuilds the query.
            cmbBoxSubjectName.SelectedIndex = 0;
        }

        private void LoadIndexName()
        {
            cmbBoxIndexName.Items.Clear();
            cmbBoxIndexName.Items.Add("All");
            cmbBoxIndexName.Items.Add("Service");
            cmbBoxIndexName.Items.Add("Card");
            cmbBoxIndexName.Items.Add("Channel");
            cmbBoxIndexName.Items.Add("WriteVoiceChannel");
            cmbBoxIndexName.Items.Add("ReadDataChannel");
            cmbBoxIndexName.Items.Add("WriteDataChannel");
            cmbBoxIndexName.Items.Add("RdBuffer");
            cmbBoxIndexName.Items.Add("WrBuffer");
            cmbBoxIndexName.SelectedIndex = 0;
        }

        /// <summary>
        /// Doubles each single quote so typed text stays inside its '...' literal, e.g. a'b becomes
        /// 'a''b'. Only the free-text fields go through it; combo values are inserted as they are.
        /// </summary>
        private static string SqlQuote(string strValue)
        {
            return strValue.Replace("'", "''");
        }

        /// <summary>
        /// Rebuilds the text from scratch on every call, overwriting hand edits in the box. Each
        /// set filter is joined with " and "; e.g. server S1 and sender Card give "... WHERE
        /// ServerName = 'S1'  and  Sender = 'Card' ..." followed by the order by clause.
        /// </summary>
        private void CreateSearchQuery()
        {
            string strWhere = "";
            txtBoxSearchQuery.Text = " SELECT * FROM tblHW64Log ";
            if (txtBoxServerName.Text.Length > 0)
            {
                if (strWhere.Length > 0) strWhere += " and ";

                strWhere += " ServerName = '" + SqlQuote(txtBoxServerName.Text) + "' ";
            }

            if (cmbBoxSender.SelectedIndex > 0)
            {
                if (strWhere.Length > 0) strWhere += " and ";

                strWhere += " Sender = '" + cmbBoxSender.Text + "' ";
            }

            if (cmbBoxReceiver.SelectedIndex > 0)
            {
                if (strWhere.Length > 0) strWhere += " and ";

                strWhere += " Receiver = '" + cmbBoxReceiver.Text + "' ";
            }

            // Only the panel of the selected mode contributes; values left in the other panel are
            // ignored.
            if (rbtnSearchByItem.Checked)
            {
                if (cmbBoxSubjectCode.SelectedIndex > 0)
                {
                    if (strWhere.Length > 0) strWhere += " and ";

                    // Inserted without quotes, unlike every other column here.
                    strWhere += " SubjectCode = " + cmbBoxSubjectCode.Text + " ";
                }

                if (cmbBoxSubjectName.SelectedIndex > 0)
                {
                    if (strWhere.Length > 0) strWhere += " and ";

                    strWhere += " SubjectName = '" + cmbBoxSubjectName.Text + "' ";
                }

                if (cmbBoxIndexName.SelectedIndex > 0)
                {
                    if (strWhere.Length > 0) strWhere += " and ";

                    strWhere += " IndexName = '" + cmbBoxIndexName.Text + "' ";
                }

                if (txtBoxIndexValue.Text.Length > 0)
                {
                    if (strWhere.Length > 0) strWhere += " and ";

                    strWhere += " IndexValue = '" + SqlQuote(txtBoxIndexValue.Text) + "' ";
                }

                if (txtBoxCardJumper.Text.Length > 0)
                {
                    if (strWhere.Length > 0) strWhere += " and ";

                    strWhere += " CardJumper = '" + SqlQuote(txtBoxCardJumper.Text) + "' ";
                }
            }
            else
            {
                if (txtBoxBinaryPacket.Text.Length > 0)
                {
                    if (strWhere.Length > 0) strWhere += " and ";

                    // With % on both sides, any row whose packet contains the typed text matches.
                    strWhere += " BinaryPacket like '%" + SqlQuote(txtBoxBinaryPacket.Text) + "%' ";
                }

                if (txtBoxTextPacket.Text.Length > 0)
                {
                    if (strWhere.Length > 0) strWhere += " and ";

                    strWhere += " TextPacket like '%" + SqlQuote(txtBoxTextPacket.Text) + "%' ";
                }
            }

            // With no filter set there is no WHERE clause, so every row is returned, ordered by
            // Datetime.
            if (strWhere.Length > 0)
            {
                txtBoxSearchQuery.Text += " WHERE " + strWhere + " ";
            }

            txtBoxSearchQuery.Text += " order by Datetime ";
        }

        private void frmSqlLogSearch_Load(object sender, EventArgs e)
        {
            LoadSenderAndReceiver();
            LoadSubject();
            LoadIndexName();
        }

        private void rbtnSearchByItem_CheckedItem(object sender, EventArgs e)
        {
            // Switching modes raises CheckedChanged on both buttons; both handlers enable only the
            // panel of the checked mode.
            pnlSearchByItem.Enabled = rbtnSearchByItem.Checked;
            pnlSearchByPacket.Enabled = rbtnSearchByPacket.Checked;
        }

        private void rbtnSearchByPacket_CheckedChanged(object sender, EventArgs e)
        {
            pnlSearchByItem.Enabled = rbtnSearchByItem.Checked;
            pnlSearchByPacket.Enabled = rbtnSearchByPacket.Checked;
        }

        private void btnSearch_Click(object sender, EventArgs e)
        {
            // Takes the box text as shown, including edits made after the last rebuild.
            m_strSearchQuery = txtBoxSearchQuery.Text;
            this.Close();
        }

        private void cmbBoxSubjectCode_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Setting a combo to the index it already has raises no event, so the two subject
            // handlers stop after one round. The lookup then selects the subject's index name,
            // which can also raise cmbBoxIndexName's handler and rebuild the query.
            cmbBoxSubjectName.SelectedIndex = cmbBoxSubjectCode.SelectedIndex;
            var subject = m_Subject.GroupList[0].SubjectList.FirstOrDefault(d => d.Code.ToString() == cmbBoxSubjectCode.Text);
            if (subject != null)
            {
                cmbBoxIndexName.Text = subject.Index.Name;
            }
            CreateSearchQuery();
        }

        private void cmbBoxSubjectName_SelectedIndexChanged(object sender, EventArgs e)
        {
            cmbBoxSubjectCode.SelectedIndex = cmbBoxSubjectName.SelectedIndex;
            // Matches on the code text even though the name changed, which works because the line
            // above has just moved the code combo to the same position.
            var subject = m_Subject.GroupList[0].SubjectList.FirstOrDefault(d => d.Code.ToString() == cmbBoxSubjectCode.Text);
            if (subject != null)
            {
                cmbBoxIndexName.Text = subject.Index.Name;
            }
            CreateSearchQuery();
        }

        private void txtBoxDateTime_TextChanged(object sender, EventArgs e)
        {
            CreateSearchQuery();
        }

        private void cmbBoxSender_SelectedIndexChanged(object sender, EventArgs e)
        {
            // This and the handlers below only rebuild the query from the current control state.
            CreateSearchQuery();
        }

        private void cmbBoxReceiver_SelectedIndexChanged(object sender, EventArgs e)
        {
            CreateSearchQuery();
        }

        private void cmbBoxIndexName_SelectedIndexChanged(object sender, EventArgs e)
        {
            CreateSearchQuery();
        }

        private void txtBoxIndexValue_TextChanged(object sender, EventArgs e)
        {
            CreateSearchQuery();
        }

        private void txtBoxCardJumper_TextChanged(object sender, EventArgs e)
        {
            CreateSearchQuery();
        }

        private void txtBoxBinaryPacket_TextChanged(object sender, EventArgs e)
        {
            CreateSearchQuery();
        }

        private void txtBoxTextPacket_TextChanged(object sender, EventArgs e)
        {
            CreateSearchQuery();
        }

        private void txtBoxServerName_TextChanged(object sender, EventArgs e)
        {
            CreateSearchQuery();
        }
    }
}
