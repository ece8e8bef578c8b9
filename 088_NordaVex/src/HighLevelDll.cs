using DevComponents.DotNetBar;
 
namespace NordaVex
{
   public class HighLevelDll
    {
        /// <summary>
        /// Forwards the host's arguments unchanged and returns whatever clsNordaVex.Main returns.
        /// </summary>
        public int Main(string sConnectionString, int iUsreID, string sPassword)
        {
            clsNordaVex clsNordaVex = new clsNordaVex();
            return clsNordaVex.Main(sConnectionString, iUsreID, sPassword);
        }
    }
}
