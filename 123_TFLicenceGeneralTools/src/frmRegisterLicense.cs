using System;
using System.Windows.Forms;

namespace TFLicenceGeneralTools
{
    /// <summary>
    /// Dialog to enter a licence code for this machine. The code counts as valid only when the
    /// decoder reads it and it is bound to the given machine code. With bBack a back button
    /// closes it with DialogResult.Retry.
    /// </summary>
    public class frmRegisterLicense : Form
    {
        public string m_strLicense = "";
        public bool m_bValidLicense = false;
        private string m_strMachineCode;
        private TextBox txtBoxLicense = new TextBox { Multiline = true, Dock = DockStyle.Fill };
        private FlowLayoutPanel pnlButtons = new FlowLayoutPanel { Dock = DockStyle.Bottom, Height = 32, FlowDirection = FlowDirection.RightToLeft };

        public frmRegisterLicense(string strMachineCode, bool bBack)
        {
            m_strMachineCode = strMachineCode;
            Text = "ثبت لایسنس";
            ClientSize = new System.Drawing.Size(420, 160);
            StartPosition = FormStartPosition.CenterScreen;
            Button btnRegister = new Button { Text = "ثبت لایسنس", Width = 120 };
            btnRegister.Click += btnRegister_Click;
            pnlButtons.Controls.Add(btnRegister);
            if (bBack)
                pnlButtons.Controls.Add(new Button { Text = "بازگشت", Width = 120, DialogResult = DialogResult.Retry });
            Controls.Add(txtBoxLicense);
            Controls.Add(pnlButtons);
        }

        private bool CheckLicence(string strLicense, ref string strLog)
        {
            clsLicenceDS ds = TFLicenceDecoder.clsDecoder.Decode(strLicense, ref strLog);
            if (ds == null)
                return false;
            if (ds.m_strMachineCode != m_strMachineCode)
            {
                strLog = "Invalid MachineCode.";
                return false;
            }
            return true;
        }

        private void btnRegister_Click(object sender, EventArgs e)
        {
            string strLog = "";
            m_strLicense = txtBoxLicense.Text.Trim();
            m_bValidLicense = CheckLicence(m_strLicense, ref strLog);
            if (m_bValidLicense)
            {
                DialogResult = DialogResult.OK;
            }
            else
            {
                frmMessageBox frm = new frmMessageBox();
                frm.ShowForm("خطا", strLog);
            }
        }
    }
}
