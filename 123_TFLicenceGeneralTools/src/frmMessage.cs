using System.Windows.Forms;

namespace TFLicenceGeneralTools
{
    /// <summary>
    /// Tells the result of a licence check (frmGeneralForm with the reason in its title) and lets
    /// the user fetch a licence or a trial from the site or register one.
    /// </summary>
    public class frmMessage
    {
        public bool m_bGetFromSite = false;
        public bool m_bGetTrial = false;
        public bool m_bValidLicense = false;
        public string m_strLicense = "";
        private clsCheck.RetutnValue m_ret;
        private string m_strMachineCode;
        private string m_strModuleName;
        private int m_iTrialRemainDay;

        public void Init(clsCheck.RetutnValue ret, string strMachineCode, string strModuleName_InFarsi, int iTrialRemainDay)
        {
            m_ret = ret;
            m_strMachineCode = strMachineCode;
            m_strModuleName = strModuleName_InFarsi;
            m_iTrialRemainDay = iTrialRemainDay;
        }

        public string GetMessage()
        {
            switch (m_ret)
            {
                case clsCheck.RetutnValue.HasTrial:
                    return m_iTrialRemainDay + " روز از مهلت آزمایشی " + m_strModuleName + " باقی مانده است.";
                case clsCheck.RetutnValue.ExpiredTrial:
                    return "مهلت آزمایشی " + m_strModuleName + " به پایان رسیده است.";
                case clsCheck.RetutnValue.ExpiredLicence:
                    return "لایسنس " + m_strModuleName + " منقضی شده است.";
                case clsCheck.RetutnValue.ConfilictInNumber:
                    return "تعداد کاربران " + m_strModuleName + " بیش از تعداد لایسنس است.";
                default:
                    return "برای " + m_strModuleName + " لایسنس ثبت نشده است.";
            }
        }

        public DialogResult ShowDialog()
        {
            frmGeneralForm frm = new frmGeneralForm(m_strMachineCode, m_strModuleName, m_ret != clsCheck.RetutnValue.HasTrial);
            frm.Text = GetMessage();
            if (m_ret == clsCheck.RetutnValue.HasNotLicense)
            {
                Button btnGetTrial = new Button { Text = "دریافت لایسنس آزمایشی", Location = new System.Drawing.Point(20, 167), Size = new System.Drawing.Size(75, 23) };
                btnGetTrial.Click += (s, e) => { m_bGetTrial = true; frm.m_bGetFromSite = true; frm.Close(); };
                frm.Controls.Add(btnGetTrial);
            }
            DialogResult dr = frm.ShowDialog();
            m_bGetFromSite = frm.m_bGetFromSite;
            m_bValidLicense = frm.m_bValidLicense;
            m_strLicense = frm.m_strLicense;
            return dr;
        }
    }
}
