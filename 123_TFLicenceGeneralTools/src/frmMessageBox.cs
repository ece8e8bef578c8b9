using System.Windows.Forms;

namespace TFLicenceGeneralTools
{
    /// <summary>
    /// Message dialog of the licence tools: a title and a read-only text, closed with OK.
    /// </summary>
    public class frmMessageBox : Form
    {
        private TextBox txtMessage = new TextBox { Multiline = true, ReadOnly = true, Dock = DockStyle.Fill, ScrollBars = ScrollBars.Vertical };
        private Button btnOk = new Button { Text = "OK", Dock = DockStyle.Bottom, DialogResult = DialogResult.OK };

        public frmMessageBox()
        {
            ClientSize = new System.Drawing.Size(420, 140);
            StartPosition = FormStartPosition.CenterScreen;
            Controls.Add(txtMessage);
            Controls.Add(btnOk);
            AcceptButton = btnOk;
        }

        public DialogResult ShowForm(string strTitle, string strMessage)
        {
            Text = strTitle;
            txtMessage.Text = strMessage;
            txtMessage.TabStop = false;
            return ShowDialog();
        }

        /// <summary>
        /// As ShowForm, with the text selected so it can be copied.
        /// </summary>
        public DialogResult ShowForm_CanCopyTheMessage(string strTitle, string strMessage)
        {
            Text = strTitle;
            txtMessage.Text = strMessage;
            Shown += (s, e) => { txtMessage.Focus(); txtMessage.SelectAll(); };
            return ShowDialog();
        }
    }
}
