using System;
using System.Windows.Forms;

namespace IxdaTix
{
    /// <summary>
    /// Asks for one item of a pattern (a key, filter, transfer, ...); m_strItem stays empty on Cancel.
    /// </summary>
    public class frmAddItem : Form
    {
        public string m_strItem = "";
        private TextBox txtBoxItem = new TextBox();

        public frmAddItem(string strItemName)
        {
            this.Text = "Add " + strItemName;
            this.txtBoxItem.SetBounds(12, 12, 260, 20);
            frmFormat.AddButtons(this, 40);
            this.Controls.Add(this.txtBoxItem);
        }

        protected override void OnFormClosing(FormClosingEventArgs e)
        {
            if (this.DialogResult == DialogResult.OK) this.m_strItem = this.txtBoxItem.Text;
            base.OnFormClosing(e);
        }
    }
}
