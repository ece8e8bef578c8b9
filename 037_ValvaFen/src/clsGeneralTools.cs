using System.Data;

namespace ValvaFen
{
    /// <summary>
    /// The out-parameter form in which this part calls BRADATEC's database helpers.
    /// </summary>
    static class clsGeneralTools
    {
        public static bool FillDataTable(string strConnectionString, string strSelect, out DataTable dt, out string strError)
        {
            dt = new DataTable();
            strError = "";
            return BRADATEC.clsGeneralTools.FillDataTable(strConnectionString, strSelect, ref dt, ref strError);
        }

        public static bool ExecuteCommand(string strConnectionString, string strCommand, out string strError)
        {
            strError = "";
            return BRADATEC.clsGeneralTools.ExecuteCommand(strConnectionString, strCommand, ref strError);
        }
    }
}
