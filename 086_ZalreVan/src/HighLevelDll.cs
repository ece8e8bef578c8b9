namespace ZalreVan
{
    public class HighLevelDll
    {
        /// <summary>
        /// Entry point that passes straight to clsZalreVan.Main and returns its constant 0.
        /// </summary>
        public int Main(string sConnectionString, int iUsreID, string sPassword)
        {
            clsZalreVan oFactor = new clsZalreVan();
            return oFactor.Main(sConnectionString,iUsreID,sPassword);
        }
    }
}
