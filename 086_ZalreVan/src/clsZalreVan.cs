/*
 * Shows a FormSellFacture window non-modally with the given connection, user and password, then
 * returns 0 without waiting for it.
 */
using System.Windows.Forms;

namespace ZalreVan
{
    public class clsZalreVan
    {
        public int Main(string sConnectionString, int iUsreID, string sPassword)
        {
            FormSellFacture oFormSellFacture = new FormSellFacture(sConnectionString, iUsreID, sPassword, "", "", FormSellFacture.EFactureType.None);
            oFormSellFacture.Show();
            return 0;
        }
    }
}
