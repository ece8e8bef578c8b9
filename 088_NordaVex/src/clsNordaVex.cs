/*
 * Creates a FormStoreFacture from the host's connection string, user ID and password, shows it,
 * and returns 0.
 */
using DevComponents.DotNetBar;
using Evrirel;

namespace NordaVex
{
    public class clsNordaVex
    {
        public int Main(string sConnectionString, int iUsreID, string sPassword)
        {
            FormStoreFacture FormStoreFacture = new FormStoreFacture(sConnectionString, iUsreID, sPassword);
            FormStoreFacture.Show();
            // The result is always 0 and does not reflect anything the form does.
            return 0;
        }

    }
}
