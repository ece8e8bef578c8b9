/*
 * Top-level window for a framework id. Its title is the first non-empty of GetFarsi, GetEnglish
 * and the id's self data. It loads the stored icon and size, then hosts a UCContainer loaded with
 * the same id.
 */
using System.Windows.Forms;
using ZennoLin;

namespace TFUIIDEApp
{
    public partial class frmIDE : Form
    {
        public frmIDE(string strConnectionString, string strTFId)
        {
            InitializeComponent();

            clsTFMng tf = new clsTFMng(strConnectionString);

            string strFarsi = tf.GetFarsi(strTFId);
            if (strFarsi.Length == 0)
            {
                string strEnglish = tf.GetEnglish(strTFId);
                if (strEnglish.Length == 0)
                {
                    string strSelfData = tf.GetSelfData(strTFId);
                    this.Text = strSelfData;
                }
                else
                    this.Text = strEnglish;
            }
            else
            {
                this.Text = strFarsi;
                // Right-to-left is switched on only when the title comes from GetFarsi.
                this.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            }


            string strIconFilePath = tf.GetIconPath(strTFId);
            if (strIconFilePath.Length > 0)
            {
                Icon = new System.Drawing.Icon(strIconFilePath);
            }

            // The stored size wins; the designer's size is the fallback.
            this.Size = tf.GetSize(strTFId, this.Width, this.Height);

            // The container docks to fill the form's client area.
            UCContainer uc = new UCContainer(strConnectionString);
            uc.LoadUC(strTFId);
            this.Controls.Add(uc);
        }
    }
}
