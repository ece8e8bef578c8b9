// The TelsaCartableFinder library that TelsaOfflineCartable hands over to, written from its caller
// and the cartable tables: each recorded call still waiting for the cartable step (SecurityCartablID
// NULL) gets the id of the first SecurityCartable whose query selects it, or '' when none does.
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Text.RegularExpressions;
using System.Threading;
using MSILog;

namespace TelsaCartableFinder
{
    public class clsMain
    {
        public static void OfflineProcessCartable(clsLog log, string strConnectionString)
        {
            while (true)
            {
                foreach (string strTable in DraleDor.clsGeneralTools.GetAllCallInfoTables(strConnectionString))
                {
                    try
                    {
                        ProcessTable(log, strConnectionString, strTable);
                    }
                    catch (Exception ex)
                    {
                        log.AddExceptionLog(strTable + ": " + ex.Message, 1, 3);
                    }
                }
                Thread.Sleep(5000);
            }
        }

        static void ProcessTable(clsLog log, string strConnectionString, string strTable)
        {
            string strName = "[dbo].[" + strTable.Replace("]", "]]") + "]";
            List<string> listPending = Read(strConnectionString, "select TF_Id from " + strName +
                " where (IsDeleted = 0) and (IsProcessed = 0 or IsProcessed = 1) and (SecurityCartablID is NULL)");
            if (listPending.Count == 0)
                return;
            log.AddReportLog(strTable + ": " + listPending.Count + " calls for the cartables", 1, 3);

            DataTable dtCartable = Fill(strConnectionString, "select TF_Id, CartableName, Query from [dbo].[SecurityCartable] where not Query like ''");
            foreach (DataRow cartable in dtCartable.Rows)
            {
                // The stored query keeps '$' for quotes and names the call table offlinecallinfo.
                string strQuery = Regex.Replace(cartable["Query"].ToString().Replace("$", "'"), @"\[?(dbo\]?\.\[?)?offlinecallinfo\w*\]?", strName, RegexOptions.IgnoreCase);
                List<string> listMatched = Read(strConnectionString, strQuery).Intersect(listPending).ToList();
                foreach (string strId in listMatched)
                    SetCartable(strConnectionString, strName, strId, cartable["TF_Id"].ToString());
                listPending = listPending.Except(listMatched).ToList();
                if (listMatched.Count > 0)
                    log.AddReportLog(strTable + ": " + listMatched.Count + " calls in cartable " + cartable["CartableName"], 1, 3);
            }
            foreach (string strId in listPending)
                SetCartable(strConnectionString, strName, strId, "");
        }

        static DataTable Fill(string strConnectionString, string strQuery)
        {
            DataTable dt = new DataTable();
            string strError = "";
            if (!BRADATEC.clsGeneralTools.FillDataTable(strConnectionString, strQuery, ref dt, ref strError))
                throw new Exception(strError);
            return dt;
        }

        static List<string> Read(string strConnectionString, string strQuery)
        {
            return Fill(strConnectionString, strQuery).Rows.OfType<DataRow>().Select(r => r["TF_Id"].ToString()).ToList();
        }

        static void SetCartable(string strConnectionString, string strName, string strTF_Id, string strCartableId)
        {
            using (SqlConnection cn = new SqlConnection(strConnectionString))
            using (SqlCommand cmd = new SqlCommand("update " + strName + " set SecurityCartablID = @Cartable where TF_Id = @Id", cn))
            {
                cmd.Parameters.AddWithValue("@Cartable", strCartableId);
                cmd.Parameters.AddWithValue("@Id", strTF_Id);
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }
    }
}
