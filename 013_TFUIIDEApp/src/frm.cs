/*
 * Empty dialog form that UCContainer.tsb_Click fills with content and shows modally.
 */
using System.Windows.Forms;

namespace TFUIIDEApp
{
    public partial class frm : Form
    {
        public frm()
        {
            InitializeComponent();
        }
    }
}
