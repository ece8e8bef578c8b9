/*
 * Holds one static connection string, set by FormDescription's constructor.
 */
using System.Windows.Forms;

namespace ZalreVan
{
    public class clsGlobal
    {
        public static string g_strConnectionString;       
    }
}
