using System;
using System.Linq;
using System.Windows.Forms;

namespace IxdaTix
{
    /// <summary>
    /// Edits a pattern's format, the comma-separated fields "start:NAME_setting:end" (an empty start or
    /// end means the field is found by spaces), one grid row a field. m_strFormat keeps the given format
    /// on Cancel.
    /// </summary>
    public class frmFormat : Form
    {
        public string m_strFormat;
        private DataGridView dgvFields = new DataGridView();

        public frmFormat(string strFormat)
        {
            this.m_strFormat = strFormat;
            this.Text = "Format";
            this.dgvFields.SetBounds(12, 12, 360, 200);
            this.dgvFields.Columns.Add("Start", "Start");
            this.dgvFields.Columns.Add("Field", "Field");
            this.dgvFields.Columns.Add("End", "End");
            foreach (string[] arrField in SplitFormat(strFormat))
                this.dgvFields.Rows.Add(arrField);
            AddButtons(this, 220);
            this.Controls.Add(this.dgvFields);
        }

        protected override void OnFormClosing(FormClosingEventArgs e)
        {
            if (this.DialogResult == DialogResult.OK)
                this.m_strFormat = JoinFormat(this.dgvFields.Rows.Cast<DataGridViewRow>().Where(r => !r.IsNewRow)
                    .Select(r => r.Cells.Cast<DataGridViewCell>().Select(c => c.Value == null ? "" : c.Value.ToString()).ToArray()));
            base.OnFormClosing(e);
        }

        /// <summary>Each field as { start, name, end }; a field without its two colons is all name.</summary>
        internal static string[][] SplitFormat(string strFormat)
        {
            return strFormat.Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries)
                .Select(f => f.Split(':')).Select(a => a.Length == 3 ? a : new[] { "", string.Join(":", a), "" }).ToArray();
        }

        internal static string JoinFormat(System.Collections.Generic.IEnumerable<string[]> arrFields)
        {
            return string.Join(",", arrFields.Select(a => string.Join(":", a)));
        }

        /// <summary>OK and Cancel at the given height, as the dialog's accept and cancel buttons.</summary>
        internal static void AddButtons(Form frm, int iTop)
        {
            Button btnOK = new Button { Text = "OK", DialogResult = DialogResult.OK };
            Button btnCancel = new Button { Text = "Cancel", DialogResult = DialogResult.Cancel };
            btnOK.SetBounds(frm.Width / 2 - 85, iTop, 75, 23);
            btnCancel.SetBounds(frm.Width / 2 + 5, iTop, 75, 23);
            frm.Controls.Add(btnOK);
            frm.Controls.Add(btnCancel);
            frm.AcceptButton = btnOK;
            frm.CancelButton = btnCancel;
            frm.FormBorderStyle = FormBorderStyle.FixedDialog;
            frm.StartPosition = FormStartPosition.CenterParent;
            frm.ClientSize = new System.Drawing.Size(Math.Max(frm.ClientSize.Width, 384), iTop + 35);
        }
    }
}
