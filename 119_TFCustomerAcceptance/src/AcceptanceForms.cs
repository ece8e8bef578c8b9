using System.Windows.Forms;
using DraleDor;

namespace TFCustomerAcceptance
{
    /// <summary>
    /// One page of the acceptance wizard that clsMain.DoWhenNone steps through: a text and the
    /// buttons whose DialogResult picks the next page (Yes/OK on, Retry back or to settings, No refuse).
    /// </summary>
    public class frmAcceptanceStep : Form
    {
        protected FlowLayoutPanel m_pnlButtons = new FlowLayoutPanel { Dock = DockStyle.Bottom, Height = 36, FlowDirection = FlowDirection.RightToLeft };

        protected frmAcceptanceStep(string strText, params Button[] buttons)
        {
            Text = "پذیرش شرایط استفاده";
            ClientSize = new System.Drawing.Size(460, 220);
            StartPosition = FormStartPosition.CenterScreen;
            Controls.Add(new Label { Text = strText, Dock = DockStyle.Fill, Padding = new Padding(10) });
            Controls.Add(m_pnlButtons);
            m_pnlButtons.Controls.AddRange(buttons);
            m_pnlButtons.Controls.Add(NewButton("انصراف", DialogResult.Cancel));
        }

        protected static Button NewButton(string strText, DialogResult result)
        {
            return new Button { Text = strText, DialogResult = result, AutoSize = true };
        }
    }

    public class frm0 : frmAcceptanceStep
    {
        public frm0() : base("این نرم افزار آمار استفاده (تعداد ورود و تعداد تماس های روزانه) را هر شب به سرور مرکزی می فرستد.",
            NewButton("بعدی", DialogResult.Yes), NewButton("تنظیمات", DialogResult.Retry), NewButton("نمی پذیرم", DialogResult.No)) { }
    }

    public class frm1 : frmAcceptanceStep
    {
        public frm1() : base("آمار با کد ماشین این سرور فرستاده می شود و مجوز نرم افزار به همین کد ماشین بسته است.",
            NewButton("بعدی", DialogResult.Yes), NewButton("قبلی", DialogResult.Retry), NewButton("نمی پذیرم", DialogResult.No)) { }
    }

    public class frm4 : frmAcceptanceStep
    {
        public frm4() : base("سرور باید دست کم هفته ای یک بار به اینترنت متصل شود. شرایط را می پذیرید؟",
            NewButton("می پذیرم", DialogResult.OK), NewButton("قبلی", DialogResult.Retry), NewButton("نمی پذیرم", DialogResult.No)) { }
    }

    /// <summary>
    /// Settings page opened from frm0: the address of the central (licence) server that
    /// TFLicenceGeneralTools.clsTcp reads from general setting 09763f8f.
    /// </summary>
    public class frmSetting : Form
    {
        private const string c_ServerIp = "09763f8f-f4fa-4026-8eb4-bf2659613db5";
        private TextBox txtServer = new TextBox { Dock = DockStyle.Top };
        private Button btnOk = new Button { Text = "ذخیره", Dock = DockStyle.Bottom, DialogResult = DialogResult.OK };
        private string m_strConnectionString;

        public frmSetting(string strConnectionString)
        {
            m_strConnectionString = strConnectionString;
            Text = "آدرس سرور مرکزی";
            ClientSize = new System.Drawing.Size(320, 60);
            StartPosition = FormStartPosition.CenterScreen;
            Controls.Add(txtServer);
            Controls.Add(btnOk);
            AcceptButton = btnOk;
            txtServer.Text = new clsGeneralSetting(m_strConnectionString).GetStrValue_WithoutEncription(c_ServerIp, 1);
            btnOk.Click += (s, e) => new clsGeneralSetting(m_strConnectionString).IfExistUpdateElseInsertStrValue_WithoutEncription(c_ServerIp, txtServer.Text.Trim(), 1);
        }
    }
}
