/*
 * Two entry classes for a host program: HighLevelDll.Main hands its arguments to clsTelteZo.Main,
 * which builds the form, shows it without blocking and always returns 0.
 */
namespace GarveRen
{
    public class clsTelteZo
    {
        public int Main(string sConnectionString, int iUsreID, string sPassword)
        {
            FormStoreIOTypes o_FormStoreIOTypes = new FormStoreIOTypes(sConnectionString, iUsreID, sPassword);
            o_FormStoreIOTypes.Show();
            return 0;
        }
    }
    public class HighLevelDll
    {
        public int Main(string sConnectionString, int iUsreID, string sPassword)
        {
            clsTelteZo CommentDll = new clsTelteZo();
            return CommentDll.Main(sConnectionString, iUsreID, sPassword);
        }
    }
}
