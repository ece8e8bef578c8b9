/*
 * Shared private helpers for the clsSql parts: the two _Remote wrappers pass queries to
 * clsTcp.clsClient, and EscapeSql prepares quoted string values.
 */
using System;
using System.Linq;
using System.Data;
using PELRAVELEncryption;
using BRADATEC;

namespace TFLicenceGeneralTools
{
    public partial class clsSql
    {
        private static int ExecuteQuery_Remote(string strConnectionString, string strQuery, ref System.Data.DataTable dt, ref string strLog)
        {
            return clsTcp.clsClient.ExecuteQuery(strConnectionString, strQuery, ref dt, ref strLog);
        }
        private static int ExecuteNonQuery_Remote(string strConnectionString, string strQuery, ref string strLog)
        {
            return clsTcp.clsClient.ExecuteNonQuery(strConnectionString, strQuery, ref strLog);
        }
        /// <summary>
        /// Doubles each single quote, so O'Brien becomes O''Brien inside '...'; null stays null,
        /// and concatenation then turns it into an empty string.
        /// </summary>
        private static string EscapeSql(string strValue)
        {
            return strValue == null ? null : strValue.Replace("'", "''");
        }
        /// <summary>
        /// Returns the row count, or 0 when the fill fails, so a failure looks the same as an empty
        /// table. Any ] in the name is doubled, so a]b becomes [a]]b].
        /// </summary>
        public static int GetCountOfRows(string strConnectionString, string strTableName)
        {
            DataSet ds = new DataSet();
            string strLog = "";
            if (clsGeneralTools.FillDataSet(strConnectionString, "select count(*) from [dbo].[" + (strTableName ?? "").Replace("]", "]]") + "]", ref ds, ref strLog))
            {
                return Convert.ToInt32(ds.Tables[0].Rows[0][0].ToString());
            }
            return 0;
        }
    }
}
