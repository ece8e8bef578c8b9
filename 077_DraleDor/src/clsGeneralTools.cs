/*
 * Finds the database's partitioned tables whose names start with offlinecallinfo_ or
 * callcentermessage_, and turns a query written against one such table into a UNION ALL over every
 * match. Each Make method calls its Get method, which reads the table names from sys.all_objects,
 * and then rewrites the caller's query once per name. The two pairs share the same logic and
 * differ only in the name prefix.
 */
using System.Collections.Generic;
using System.Linq;
using System.Data;

namespace DraleDor
{
   public class clsGeneralTools : BRADATEC.clsGeneralTools
    {
        public static List<string> GetAllCallInfoTables(string strConnectionString)
        {
            List<string> list = new List<string>();
            DataTable dt = new DataTable();
            string strLog = "";
            string strSelectCommand = "";
            // type 'U' limits the list to user tables. In LIKE the underscore matches any single
            // character, so the pattern is not a strict literal prefix. With no ORDER BY, the
            // names, and so the union branches, come in whatever order the server returns them.
            strSelectCommand = "select * from sys.all_objects where type = 'U' and name like 'offlinecallinfo_%'";
            // The log filled by FillDataTable is dropped, and an empty table gives an empty list.
            BRADATEC.clsGeneralTools.FillDataTable(strConnectionString, strSelectCommand, ref dt, ref strLog, "");
            for (int iLoop = 0; iLoop < dt.Rows.Count; iLoop++)
                list.Add(dt.Rows[iLoop]["name"].ToString());
            return list;
        }

        public static List<string> GetAllCallCenterMsgTables(string strConnectionString)
        {
            List<string> list = new List<string>();
            DataTable dt = new DataTable();
            string strLog = "";
            string strSelectCommand = "";
            strSelectCommand = "select * from sys.all_objects where type = 'U' and name like 'callcentermessage_%'";
            BRADATEC.clsGeneralTools.FillDataTable(strConnectionString, strSelectCommand, ref dt, ref strLog, "");
            for (int iLoop = 0; iLoop < dt.Rows.Count; iLoop++)
                list.Add(dt.Rows[iLoop]["name"].ToString());
            return list;
        }

        /// <summary>
        /// Builds one UNION ALL of strQuery per partitioned call-info table, then appends strOrderby
        /// once at the end. No tables gives just strOrderby.
        /// </summary>
        public static string MakeQueryForAllCallInfoTable(string strConnectionString,string strQuery,string strOrderby = "")
        {
            string strResult = "";
            List<string> tables = GetAllCallInfoTables(strConnectionString);
            for (int iLoop = 0; iLoop < tables.Count; iLoop++)
            {
                 string strTable = tables[iLoop];
                 if (strResult.Length > 0)
                     strResult += " UNION ALL " + System.Environment.NewLine;

                 // The first space-separated word after FROM containing "offlinecallinfo" is taken
                 // as the table name to swap; a name joined to other text without a space is swapped as
                 // the whole word.
                 var strWords = strQuery.Split(' ');
                 string strOld = "";
                 bool bFrom = false;
                 foreach (var str in strWords)
                 {
                     if (bFrom && str.ToLower().Contains("offlinecallinfo"))
                     {
                         strOld = str.ToLower();
                         break;
                     }
                     // The words were split only on spaces, so a FROM that begins a new line
                     // arrives as one word with a leading newline. Splitting again on newline,
                     // return and tab still lets it count.
                     if (str.ToLower().Split('\n', '\r', '\t').Contains("from"))
                         bFrom = true;
                 }
                 // The whole query is lowercased before the swap, literals included, and Replace
                 // swaps every occurrence, so a qualifier such as offlinecallinfo_1.col changes
                 // too. Example: "select a from OfflineCallInfo_1" with tables offlinecallinfo_1
                 // and offlinecallinfo_2 gives "select a from offlinecallinfo_1 UNION ALL" plus a
                 // newline and "select a from offlinecallinfo_2". If no word matches, strOld stays
                 // empty and String.Replace throws ArgumentException.
                 string strNew = strQuery.ToLower().Replace(strOld.ToLower(), strTable);
                 strResult += strNew;
            }
            strResult += strOrderby;
            return strResult;
        }

        /// <summary>
        /// Does the same rewrite as MakeQueryForAllCallInfoTable, but over the callcentermessage_
        /// tables. strOrderby has no default here, and an empty table list returns strOrderby
        /// alone.
        /// </summary>
        public static string MakeQueryForAllCallCenterMsgTable(string strConnectionString, string strQuery, string strOrderby)
        {
            string strResult = "";
            List<string> tables = GetAllCallCenterMsgTables(strConnectionString);
            for (int iLoop = 0; iLoop < tables.Count; iLoop++)
            {
                string strTable = tables[iLoop];
                if (strResult.Length > 0)
                    strResult += " UNION ALL " + System.Environment.NewLine;


                var strWords = strQuery.Split(' ');
                string strOld = "";
                bool bFrom = false;
                foreach (var str in strWords)
                {
                    if (bFrom && str.ToLower().Contains("callcentermessage"))
                    {
                        strOld = str.ToLower();
                        break;
                    }
                    if (str.ToLower().Split('\n', '\r', '\t').Contains("from"))
                        bFrom = true;
                }
                string strNew = strQuery.ToLower().Replace(strOld.ToLower(), strTable);
                strResult += strNew;
            }
            strResult += strOrderby;
            return strResult;
        }
    }
}
