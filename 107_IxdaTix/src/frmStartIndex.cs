using System;
using System.Linq;
using System.Windows.Forms;

namespace IxdaTix
{
    /// <summary>
    /// Sets where one field of a pattern's format starts: the character position clicked in the sample
    /// message, and optionally where it ends. m_strFormat keeps the given format on Cancel.
    /// </summary>
    public class frmStartIndex : Form
    {
        public string m_strFormat;
        private string[][] m_arrFields;
        private ComboBox cmbBoxField = new ComboBox();
        private TextBox txtBoxEnd = new TextBox();
        private string m_strStartIndex;

        public frmStartIndex(string strFormat, string strStartIndex)
        {
            this.m_strFormat = strFormat;
            this.m_strStartIndex = strStartIndex;
            this.m_arrFields = frmFormat.SplitFormat(strFormat);
            this.Text = "Start index " + strStartIndex;
            this.cmbBoxField.DropDownStyle = ComboBoxStyle.DropDownList;
            this.cmbBoxField.SetBounds(12, 12, 200, 20);
            this.cmbBoxField.Items.AddRange(this.m_arrFields.Select(a => (object)a[1]).ToArray());
            this.cmbBoxField.SelectedIndexChanged += (s, e) => this.txtBoxEnd.Text = this.m_arrFields[this.cmbBoxField.SelectedIndex][2];
            this.txtBoxEnd.SetBounds(220, 12, 60, 20);
            frmFormat.AddButtons(this, 40);
            this.Controls.Add(this.cmbBoxField);
            this.Controls.Add(this.txtBoxEnd);
            if (this.m_arrFields.Length > 0) this.cmbBoxField.SelectedIndex = 0;
        }

        protected override void OnFormClosing(FormClosingEventArgs e)
        {
            if (this.DialogResult == DialogResult.OK && this.cmbBoxField.SelectedIndex >= 0)
            {
                string[] arrField = this.m_arrFields[this.cmbBoxField.SelectedIndex];
                arrField[0] = this.m_strStartIndex;
                arrField[2] = this.txtBoxEnd.Text;
                this.m_strFormat = frmFormat.JoinFormat(this.m_arrFields);
            }
            base.OnFormClosing(e);
        }
    }
}
