/*
 * Dialog that shows the machine code with an explanatory message and lets the user download a
 * licence, register one by hand, or go back. The outcome is left in m_bGetFromSite,
 * m_bValidLicense and m_strLicense for the caller to read after the form closes.
 */
using System;
using System.Windows.Forms;


namespace TFLicenceGeneralTools
{
    public partial class frmGeneralForm : Form
    {
        //**************************************************************
        private const String m_cPurchase = "لطفا جهت خرید ابتدا با شرکت نمونه تما س حاصل نموده و پس از مراحل خریداری، ";
        private string m_strMachineCode;
        private string m_strModuleName;
        public string m_strLicense;
        private Button btnBack;
        public bool m_bValidLicense = false;
        public bool m_bGetFromSite = false;
        private bool m_bPurchase = false;
        //***************************************************************

        public frmGeneralForm(string strMachineCode , string strModuleName , bool bPurchase)
        {
            InitializeComponent();
            m_strMachineCode = strMachineCode;
            m_strModuleName = strModuleName;
            m_bPurchase = bPurchase;
        }
        //****************************************************************
        private void frmGeneralForm_Load(object sender, EventArgs e)
        {
            txtBoxmachineCode.Text = m_strMachineCode;
            // Purchase mode prepends the purchase instructions to the designer's message text.
            if (m_bPurchase)
            {
                txtBoxMessage.Text = m_cPurchase + txtBoxMessage.Text;
            }
        }
        //**************************************************************
        private void btnGetLicenseOfSite_Click(object sender, EventArgs e)
        {
            // Only sets the flag and closes; the download itself is left to the caller.
            m_bGetFromSite = true;
            this.Close();
        }
        private void btnRegisterLicense_Click(object sender, EventArgs e)
        {
            // Hidden rather than closed so the form can reappear if registration returns Retry.
            this.Hide();
            frmRegisterLicense frm = new frmRegisterLicense(m_strMachineCode , true);
            DialogResult dr = frm.ShowDialog();
            if (dr == DialogResult.Retry)
            {
                this.Show();
            }else
            {
                // Any other result copies the registration outcome out before closing.
                m_bValidLicense = frm.m_bValidLicense;
                m_strLicense = frm.m_strLicense;
                this.Close();
            }
        }
    }
}
