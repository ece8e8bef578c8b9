namespace TelteZo
{
    public class HighLevelDll
    {
        /// <summary>
        /// Entry point that passes the credentials on to clsTelteZo.Main and returns its result.
        /// </summary>
        public int Main(string sConnectionString, int iUsreID, string sPassword)
        {
            clsTelteZo callDLL = new clsTelteZo();
            return callDLL.Main(sConnectionString,iUsreID,sPassword);
        }
    }
}
