/*
 * Reads and writes call-center message rows in SQL Server, building each statement as a string and
 * running it through connection-string helpers. Raw and decoded messages go into monthly tables
 * named from a yyyyMMdd integer. Before each insert, the target table is looked up in sys.tables;
 * if it is absent, it is created from a TFDBScriptGenerator script in which the base table name is
 * swapped for the monthly one. Pending rows (Status NULL or 0) are read back with their
 * physical-layer port data, and their status and parsed fields are then written back by TF_Id.
 * Decoding patterns are loaded from CallCenterFormat.
 */
using System;
using System.Collections.Generic;
using System.Data;
using Microsoft.Win32.SafeHandles;
using System.Data.SqlClient;
using BRADATEC;
using DraleDor;
using System.Data.Common;
using System.Linq;

namespace VelraTor
{
    public class clsDatabase
    {
        public class clsChannel
        {
            public string m_strTf_Id = "";
            public string m_strCallCenterCo = "";
            public int m_iRecordServerId = 0;
            public int m_iCardId = 0;
            public int m_iChannelId = 0;
        }

        //TF_Id of Table CallCenterMessage in TFDB
        private const string c_strCallCenterMsgTableIdInTF = "5f04c604-dc82-472f-b536-c667850821a3";

        /// <summary>
        /// Every helper call in this class, and the script generator, uses this connection string;
        /// only the constructor sets it.
        /// </summary>
        protected string m_strConnectionString = "";

        public clsDatabase(string strConnectionString)
        {
            m_strConnectionString = strConnectionString;
        }

        /// <summary>
        /// Doubles single quotes so the value can sit inside a '...' SQL literal, e.g. O'Neil
        /// becomes O''Neil. Null comes back as null, and concatenating that into a query yields an
        /// empty literal ''.
        /// </summary>
        private static string EscapeSql(string strValue)
        {
            return strValue == null ? strValue : strValue.Replace("'", "''");
        }

        /// <summary>
        /// Loads every CallCenterFormat row into a clsPattern. NULL text columns become empty
        /// strings and a NULL iDirection becomes -1, so later Length and Split calls never meet
        /// null. The m_arr lists are left empty here; GetItemsArr must run before they are read. On
        /// a query failure the helper's text is logged and an empty list is returned.
        /// </summary>
        public List<clsPattern> GetAllPattern()
        {
            List<clsPattern> result = new List<clsPattern>();
            DataTable tmpTable = new DataTable();
            string strQuery = @"select * from [dbo].[CallCenterFormat] ";
            string strLog = "";

            if (BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, strQuery, ref tmpTable, ref strLog))
            {
                result = (from DataRow d in tmpTable.Rows.OfType<DataRow>()
                          select new clsPattern
                              {
                                  m_strId = d["TF_Id"].ToString(),
                                  m_strPhysicalLayerId = d["PhysicalLayerId"].ToString(),
                                  m_strName = d["chPatternName"] == DBNull.Value ? "" : d["chPatternName"].ToString(),
                                  m_strKeyWord = d["chPatternKey"] == DBNull.Value ? "" : d["chPatternKey"].ToString(),
                                  m_strFormat = d["chPatternFormat"] == DBNull.Value ? "" : d["chPatternFormat"].ToString(),
                                  m_strFilter = d["chFilter"] == DBNull.Value ? "" : d["chFilter"].ToString(),
                                  m_strTransfer = d["chTransfer"] == DBNull.Value ? "" : d["chTransfer"].ToString(),
                                  m_strInternal = d["chInternal"] == DBNull.Value ? "" : d["chInternal"].ToString(),
                                  m_strNotAnswer = d["chIsNotAnswer"] == DBNull.Value ? "" : d["chIsNotAnswer"].ToString(),
                                  m_strRowSpliter = d["chRowSpliter"] == DBNull.Value ? "" : d["chRowSpliter"].ToString(),
                                  m_iDirection = d["iDirection"] == DBNull.Value ? -1 : Convert.ToInt32(d["iDirection"].ToString())
                              }).ToList();


                // Logs the count, then each pattern's index and name, so the loaded set can be
                // checked in the report log.
                clsMain.m_Log.AddReportLog("Get All Pattern From SQL : " + result.Count.ToString());
                for (int i = 0; i < result.Count; i++)
                {
                    clsMain.m_Log.AddReportLog("   " + i.ToString() + " : " + result[i].m_strName);
                }
            }
            else
            {
                clsMain.m_Log.AddExceptionLog(strLog);
            }

            return result;

        }

        /// <summary>
        /// Fetches up to 200 pending rows (Status NULL or 0) from the given table, joined to
        /// CallCenterPhysicalLayer so each row carries PortType and Port. The inner join drops rows
        /// whose PhysicalLayerId is NULL or has no match. Without ORDER BY, SQL Server picks which
        /// 200 rows come back. dt and strLog are filled by reference, and the helper's success flag
        /// is returned.
        /// </summary>
        public bool GetRawMessage(string strTableName, ref DataTable dt, ref string strLog)
        {
            string strQuery = " select TOP 200 m.PhysicalLayerId, m.RawMessage, m.TF_Id , ph.PortType, ph.Port  " +
                              " from [dbo].[" + strTableName + "] as m " +
                              " inner join [dbo].[CallCenterPhysicalLayer] as ph " +
                              " on m.PhysicalLayerId = ph.TF_Id " +
                              " where m.Status is NULL or m.Status = 0";

            return BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, strQuery, ref dt, ref strLog);

        }

        /// <summary>
        /// Writes the status and all decoded fields onto the row whose TF_Id matches. Text values
        /// are quoted and escaped, numbers are written as-is, and the three flags become 1 or 0. On
        /// failure the helper's error text is logged and false is returned.
        /// </summary>
        public bool UpdateDecodedMsg(string strTableName, string strTF_Id, int iStatus, int iStartDate, int iStartTime, string strExt, string strCo, int iDirection, string strCallNumber, string strCallerID, int iRing, int iDuration, bool bIsInternal, bool bIsTransfer, bool bIsNotAnswer)
        {
            clsMain.m_Log.AddReportLog("Start update");
            string strQuery = " update [dbo].[" + strTableName + "] " +
                            " set Status = " + iStatus.ToString() +
                            " ,      StartDate = " + iStartDate.ToString() +
                            " ,      StartTime = " + iStartTime.ToString() +
                            " ,      Ext = '" + EscapeSql(strExt) + "'" +
                            " ,      Co = '" + EscapeSql(strCo) + "'" +
                            " ,      Direction = " + iDirection.ToString() +
                            " ,      CallNumber = '" + EscapeSql(strCallNumber) + "'" +
                            " ,      CallerID = '" + EscapeSql(strCallerID) + "'" +
                            " ,      Ring = " + iRing.ToString() +
                            " ,      Duration = " + iDuration.ToString() +
                            " ,      IsInternal = " + (bIsInternal ? "1" : "0") +
                            " ,      IsTransfer = " + (bIsTransfer ? "1" : "0") +
                            " ,      IsNotAnswer = " + (bIsNotAnswer ? "1" : "0") +
                            " where TF_Id = '" + EscapeSql(strTF_Id) + "'";
            string strLog = "";
            if (BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strQuery, ref strLog))
            {
                clsMain.m_Log.AddSuccessfullyLog(strTableName + ": Updated", 2, 3);
                return true;
            }
            else
            {
                clsMain.m_Log.AddExceptionLog(strTableName + ": Updates, " + strLog);
                return false;
            }
        }

        /// <summary>
        /// Adds a pending row (Status 0) to the monthly table for iDate, creating that table first
        /// if needed. TF_Id is a fresh GUID and ServerName is this machine's name. When
        /// strPhysicalLayerId is empty, both its column name and its value are left out, so the
        /// column and value lists stay aligned; a null id throws at Length.
        /// </summary>
        public bool InsertRawMessage(int iDate, string strPhysicalLayerId, string strRaw)
        {
            string strCCTableName = GetCallCenterTableName(iDate);
            // CheckTableExistence returns nothing, so a failed table creation shows up only as a
            // failed insert below.
            CheckTableExistence(strCCTableName, iDate);

            string strQuery = "Insert into [dbo].[" + strCCTableName + "] (TF_Id, RawMessage, Status, ServerName " +
                              (strPhysicalLayerId.Length > 0 ? ", PhysicalLayerId" : "") +
                              ")  " +
                              " values ('" + BRADATEC.clsGeneralTools.CreateGuid() + "', '" + EscapeSql(strRaw) + "', 0, '" + Environment.MachineName + "'" +
                              (strPhysicalLayerId.Length > 0 ? ", '" + EscapeSql(strPhysicalLayerId) + "'" : "") +
                              ")";
            string strLog = "";

            if (BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strQuery, ref strLog))
            {
                clsMain.m_Log.AddSuccessfullyLog(strQuery, 2, 3);
                clsMain.m_Log.AddSuccessfullyLog(strCCTableName + ": Add raw message: " + strRaw);

                return true;
            }
            else
            {
                clsMain.m_Log.AddExceptionLog(strCCTableName + ": " + strLog);

                return false;
            }
        }

        /// <summary>
        /// Same insert as InsertRawMessage, but with the decoded fields added in one statement. The
        /// row is stored with Status 0, which keeps it inside GetRawMessage's pending filter.
        /// </summary>
        public bool InsertDecodedMsg(int iDate, string strPhysicalLayerId, string strRaw, int iStatus, int iStartDate, int iStartTime, string strExt, string strCo, int iDirection, string strCallNumber, string strCallerID, int iRing, int iDuration, bool bIsInternal, bool bIsTransfer, bool bIsNotAnswer)
        {

            string strCCTableName = GetCallCenterTableName(iDate);
            CheckTableExistence(strCCTableName, iDate);

            // The column order must match the value order: TF_Id, RawMessage, Status, ServerName,
            // the optional PhysicalLayerId, then StartDate through IsNotAnswer. The closing
            // parenthesis of VALUES comes from the last String.Format.
            string strQuery = "Insert into [dbo].[" + strCCTableName + "] (TF_Id, RawMessage, Status, ServerName " +
                              (strPhysicalLayerId.Length > 0 ? ", PhysicalLayerId" : "") +
                              ", StartDate, StartTime, Ext, Co, Direction, CallNumber, CallerID " +
                              ", Ring, Duration, IsInternal, IsTransfer, IsNotAnswer" +
                              ")  " +
                              " values ('" + BRADATEC.clsGeneralTools.CreateGuid() + "', '" + EscapeSql(strRaw) + "', 0, '" + Environment.MachineName + "'" +
                              (strPhysicalLayerId.Length > 0 ? ", '" + EscapeSql(strPhysicalLayerId) + "'" : "") +
                              ", " + String.Format("{0},  {1}, '{2}', '{3}', {4}, '{5}', '{6}'", iStartDate, iStartTime, EscapeSql(strExt), EscapeSql(strCo), iDirection, EscapeSql(strCallNumber), EscapeSql(strCallerID)) +
                              String.Format(", {0}, {1}, {2}, {3}, {4})", iRing, iDuration, bIsInternal ? "1" : "0", bIsTransfer ? "1" : "0", bIsNotAnswer ? "1" : "0");
            string strLog = "";

            if (BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strQuery, ref strLog))
            {
                clsMain.m_Log.AddSuccessfullyLog(strQuery, 2, 3);
                clsMain.m_Log.AddSuccessfullyLog(strCCTableName + ": Add raw message: " + strRaw);

                return true;
            }
            else
            {
                clsMain.m_Log.AddExceptionLog(strCCTableName + ": " + strLog);

                return false;
            }
        }

        /// <summary>
        /// Changes only Status on the matching row, leaving the decoded fields as they are. On
        /// failure it logs the helper text with the intended status and returns false.
        /// </summary>
        public bool UpdateStatus(string strTableName, string strTF_Id, int iStatus)
        {
            string strQuery = " update [dbo].[" + strTableName + "] " +
                              " set Status = " + iStatus.ToString() +
                              " where TF_Id = '" + EscapeSql(strTF_Id) + "'";
            string strLog = "";
            if (BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strQuery, ref strLog))
            {
                clsMain.m_Log.AddSuccessfullyLog(strTableName + ": Update status to " + iStatus.ToString(), 2, 3);
                return true;
            }
            else
            {
                clsMain.m_Log.AddExceptionLog(strTableName + ": Update status to " + iStatus.ToString() + ". ex: " + strLog);
                return false;
            }
        }

        /// <summary>
        /// Listing the message tables is handed entirely to DraleDor.clsGeneralTools with this
        /// connection string.
        /// </summary>
        public List<string> GetAllCallCenterTables()
        {
            return DraleDor.clsGeneralTools.GetAllCallCenterMsgTables(m_strConnectionString);
        }

        /// <summary>
        /// Pads the date to 8 digits and takes digits 1–4 as the year and 5–6 as the month, so
        /// YYYYMMDD gives CallCenterMessage_YYYYMM. A shorter number gets leading zeros, e.g. 1205
        /// pads to 00001205 and gives CallCenterMessage_000012.
        /// </summary>
        private string GetCallCenterTableName(int iDate)
        {
            string strDate = iDate.ToString("00000000");
            string strYear = strDate.Substring(0, 4);
            string strMonth = strDate.Substring(4, 2);
            return "CallCenterMessage_" + strYear + strMonth;
        }

        /// <summary>
        /// Looks the name up in sys.tables with LIKE and reports whether any row came back. A query
        /// failure is logged and reported as false, which makes CheckTableExistence try to create
        /// the table.
        /// </summary>
        private bool IsTableExisted(string strTableName)
        {
            string strQuery = "select * from  sys.tables where name like '" + EscapeSql(strTableName) + "'";
            string strLog = "";
            DataTable tblTemp = new DataTable();

            if (BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, strQuery, ref tblTemp, ref strLog))
            {
                return tblTemp.Rows.Count > 0;
            }
            else
            {
                clsMain.m_Log.AddExceptionLog("Is table existed " + strTableName + ". ex: " + strLog);
                return false;
            }
        }

        /// <summary>
        /// Gets the creation script for the base CallCenterMessage table, identified by
        /// c_strCallCenterMsgTableIdInTF, from TFDBScriptGenerator; the script comes back in
        /// strLog. Every occurrence of CallCenterMessage is replaced with the monthly name, and the
        /// script is run batch by batch, split on GO. strQuery serves as the helper's log buffer,
        /// so the logged error carries the last batch's helper text.
        /// </summary>
        private bool CreateCallCenterTable(string strYear, string strTableName)
        {
            string strQuery = "";

            //create Table
            TFDBScriptGenerator.clsMain TF = new TFDBScriptGenerator.clsMain(m_strConnectionString, m_strConnectionString, false);
            string strLog = "";

            strQuery = "";
            TF.GetTableScript(c_strCallCenterMsgTableIdInTF, ref strLog, false, false, "", TFDBScriptGenerator.clsMain.enumTableCreateType.CreateTables, TFDBScriptGenerator.clsMain.enumScriptType.InsertsAll, false, false, "PRIMARY");
            strLog = strLog.Replace("CallCenterMessage", strTableName);
            string[] strScript = strLog.Split(new string[] { "GO" }, StringSplitOptions.None);
            bool bRes = true;
            foreach (string strItem in strScript)
            {
                string strTmp = strItem;
                // Line breaks are stripped only for this emptiness test; the batch that runs is
                // the original strItem, line breaks included.
                strTmp = strTmp.Replace("\r", "").Replace("\n", "");
                if (strTmp.Trim().Length > 0)
                {
                    // With &=, later batches still run after a failure, but the result stays
                    // false.
                    bRes &= BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strItem, ref strQuery);
                }
            }

            if (!bRes)
            {
                clsMain.m_Log.AddErrorLog("CreateBackupCallCenter " + strTableName + ". ex: " + strQuery + " >>> " + strLog);
            }
            else
            {
                clsMain.m_Log.AddSuccessfullyLog("CreateBackupCallCenter " + strTableName);
            }


            // This runs after the success or error log line, so its outcome reaches the return
            // value but not that log.
            bRes &= BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, "set identity_insert " + strTableName + " on", ref strQuery);

            return bRes;
        }

        /// <summary>
        /// Creates the table only when the lookup reports it missing. The year argument is the date
        /// text minus its last four digits, so an 8-digit date gives its first four. A date of
        /// fewer than four digits makes Substring throw.
        /// </summary>
        private void CheckTableExistence(string strTableName, int iDate)
        {
            if (!IsTableExisted(strTableName))
            {
                CreateCallCenterTable(iDate.ToString().Substring(0, iDate.ToString().Length - 4), strTableName);
            }
        }

    }
}
