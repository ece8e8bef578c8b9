/*
 * Opens a non-modal frmIDE for the given connection string and id.
 */
namespace TFUIIDEApp
{
    public class clsMain
    {
        public clsMain(string strConnectionString, string strTFId)
        {
            frmIDE f = new frmIDE (strConnectionString, strTFId);
            f.Show();
        }
    }
}
