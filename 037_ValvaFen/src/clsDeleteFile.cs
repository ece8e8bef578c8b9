/*
 * Deletes the recording files listed in old callinfo tables, on a thread started by Start. Each
 * pass turns a month count into a Persian yyyyMM cut-off and finds callinfo tables whose suffix is
 * at or below it. It reads their rows still at IsDeleted 0, each with a full file path built from
 * OfflinePath. For each row it authenticates to that row's backup location and deletes the file,
 * then marks the row 2 on success or 3 on failure, so a marked row is not picked up again. These
 * marks are what clsDeleteDatabase checks before it drops a table.
 */
using BRADATEC;
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.IO;
using System.Linq;

namespace ValvaFen
{
    class clsDeleteFile
    {
        /// <summary>
        /// Static, so Stop on any instance stops every thread this class started, at its next
        /// check.
        /// </summary>
        private static bool m_bContinu = false;
        private string m_strConnectionString;
        public clsDeleteFile(string strConnectionString)
        {
            this.m_strConnectionString = strConnectionString;
        }
        public void Start()
        {
            m_bContinu = true;
            System.Threading.Thread ThreadJob = new System.Threading.Thread(() => DoThreadJobDeleteOldPhysicalFiles());
            ThreadJob.Start();
        }
        public void Stop()
        {
            m_bContinu = false;
        }
        public void DoThreadJobDeleteOldPhysicalFiles()
        {
            clsMain.g_LogMng.AddReportLog("Start Delete Old Physical Files thread...", (sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);

            // The month count is read here, and 0 leaves the loop idling in one-second steps
            // before it is read again.
            int iMonthForSetting = GetSettingMonth();
            clsMain.g_LogMng.AddReportLog("Delete Old Physical Files Setting : " + iMonthForSetting, (sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);

            while (m_bContinu)
            {
                try
                {
                    // A value of 0 comes from an unset setting or from a read that threw, and
                    // GetSettingMonth logs the exception in that case.
                    if (iMonthForSetting == 0)
                    {
                        clsMain.g_LogMng.AddReportLog("No setting for delete old file",(sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);
                        for (int i = 0; i < 10 && m_bContinu; i++)
                        {
                            System.Threading.Thread.Sleep(1000);
                        }
                        iMonthForSetting = GetSettingMonth();
                    }
                    else
                    {
                        // Example: a setting of 4 in Persian month 1402/03 steps back through 02
                        // and 01, wraps to 1401/12, and ends at 1401/11, giving 140111.
                        int iDateForDelete = GetDateForSetting(iMonthForSetting);
                        clsMain.g_LogMng.AddReportLog("It must be delete the table before " + iDateForDelete, (sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);

                        List<string> lstBTableName = GetCallInfoBackupTables();
                        // The 20-second pause is taken only when no callinfo tables are found.
                        if (lstBTableName.Count == 0)
                        {
                            clsMain.g_LogMng.AddReportLog("There are no backup table", (sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);
                            System.Threading.Thread.Sleep(20000);
                        }
                        else
                        {
                            for (int i = 0; i < lstBTableName.Count; i++)
                            {
                                // The test is inclusive: with a cut-off of 140111, callinfo_140111
                                // is processed.
                                if (CheckDateForDelete(lstBTableName[i], iDateForDelete))
                                {
                                    clsMain.g_LogMng.AddReportLog("The table " + lstBTableName[i] + " is older than " + iDateForDelete, (sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);
                                    // Only rows still at IsDeleted 0 come back. Rows handled on an
                                    // earlier pass are skipped, and a fully handled table yields
                                    // an empty list.
                                    List<clsCallInfoTable> lstTableToDelete = GetTableToDelete(lstBTableName[i]);
                                    if (lstTableToDelete.Count > 0)
                                    {
                                        for (int j = 0; j < lstTableToDelete.Count; j++)
                                        {
                                            // Authentication runs once per row. When it fails, the
                                            // row stays at 0 and is tried again on a later pass.
                                            if (ConnectToBackupServer(lstTableToDelete[j].m_strLocationId))
                                            {
                                                if (DeleteFile(lstTableToDelete[j].m_strPath))
                                                {
                                                    // The value 2 marks a file that was deleted.
                                                    UpdateIsDelete(lstBTableName[i], lstTableToDelete[j].m_strTF_Id, true);
                                                }
                                                else
                                                {
                                                    // The value 3 marks a file that could not be
                                                    // deleted. GetTableToDelete selects only rows at 0,
                                                    // so this row is not tried again.
                                                    UpdateIsDelete(lstBTableName[i], lstTableToDelete[j].m_strTF_Id, false);
                                                }
                                            }
                                        }
                                    }
                                }
                                else
                                {
                                    clsMain.g_LogMng.AddReportLog("The table " + lstBTableName[i] + " is not older than " + iDateForDelete, (sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);
                                }
                            }

                        }
                    }
                }
                catch (Exception ex)
                {
                    // Any exception in a pass, such as Convert.ToInt32 on a null Sequence, is
                    // logged. A pause of up to 10 seconds follows, and it ends early on Stop.
                    clsMain.g_LogMng.AddExceptionLog(ex.Message);
                    for (int i = 0; i < 10 && m_bContinu; i++)
                    {
                        System.Threading.Thread.Sleep(1000);
                    }
                }
            }
        }
        int GetSettingMonth()
        {
            try
            {
                DraleDor.clsGeneralSetting Setting = new DraleDor.clsGeneralSetting(m_strConnectionString);
                // Read failures are logged here and returned as 0.
                return Setting.GetIntValue("389865ef-98fd-4c64-8e28-ad53c962c0a8", 1);
            }
            catch (Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog(ex.Message);
                return 0;
            }
        }
        List<string> GetCallInfoBackupTables()
        {
            // In LIKE, _ matches any one character, so CheckDateForDelete's split drops names that
            // do not follow the name_yyyyMM form.
            string strQuery = @" SELECT TABLE_NAME " +
                                  " FROM INFORMATION_SCHEMA.TABLES " +
                                 " WHERE TABLE_TYPE = 'BASE TABLE' " +
                                      "AND TABLE_NAME like '%callinfo_%'";
            DataTable dt = new DataTable();
            string strError = "";
            if (clsGeneralTools.FillDataTable(m_strConnectionString, strQuery, out dt, out strError))
            {
                return (from DataRow d in dt.Rows
                        select d.Field<string>("TABLE_NAME")).ToList();
            }
            else
            {
                clsMain.g_LogMng.AddExceptionLog(strError);
                return new List<string>();
            }
        }

        List<clsCallInfoTable> GetTableToDelete(string strTableName)
        {
            // Builds each full path as OfflinePath.Path plus FileName plus an extension chosen by
            // SaveType: 0 gives .BIN, 1 and 2 give .WAV, 5 gives .tls, 6 gives .MP3, and anything
            // else gives .OUT. No separator is added, so Path R:\rec\ with FileName a1 at SaveType
            // 1 gives R:\rec\a1.WAV. The inner join leaves out rows whose LocationID has no
            // OfflinePath row.
            string strQueryDeleteCallInfoFile = " select i.TF_Id, " +
                                                        "i.LocationID, " +
                                                        "p.Path + i.[FileName] + " +
                                                          "CASE i.SaveType WHEN 0 THEN '.BIN' " +
                                                                         " WHEN 1 THEN '.WAV' " +
                                                                         " WHEN 2 THEN '.WAV' " +
                                                                         " WHEN 5 THEN '.tls' " +
                                                                         " WHEN 6 THEN '.MP3' " +
                                                                         " ELSE '.OUT' END as Path " +
                                                  " from [" + (strTableName ?? "").Replace("]", "]]") + "] as i " +
                                                  " INNER JOIN OfflinePath as p " +
                                                  "     on i.LocationID = p.TF_Id" +
                                                  " where IsDeleted = 0 ";
            DataTable dt = new DataTable();
            string strError = "";
            // A failed query logs its error and returns an empty list, so that table is skipped
            // for this pass.
            if (clsGeneralTools.FillDataTable(m_strConnectionString, strQueryDeleteCallInfoFile, out dt, out strError))
            {
                return (from DataRow dr in dt.Rows
                        select new clsCallInfoTable
                        {
                            m_strTF_Id = dr["TF_Id"].ToString(),
                            m_strLocationId = dr["LocationID"].ToString(),
                            m_strPath = dr["Path"].ToString()
                        }).ToList();
            }
            else
            {
                clsMain.g_LogMng.AddExceptionLog(strError);
                return new List<clsCallInfoTable>();
            }
        }
        /// <summary>
        /// Marks one row by TF_Id: 2 when bSucess is true and 3 otherwise. The id is sent as a
        /// quoted literal with single quotes doubled, and the table name is bracket-quoted.
        /// </summary>
        bool UpdateIsDelete(string strTableName, string strTFId, bool bSucess)
        {
            string strDelete = "";
            if (bSucess)
                strDelete += "IsDeleted = 2";
            else
                strDelete += "IsDeleted = 3";
            string strQueryDeleteCallInfo = "update [" + (strTableName ?? "").Replace("]", "]]") + "] set " + strDelete + " where TF_Id='" + (strTFId ?? "").Replace("'", "''") + "'";
            string strError = "";
            // If the update fails, the error is logged and the row keeps IsDeleted 0, so its file
            // is processed again on the next pass.
            if (clsGeneralTools.ExecuteCommand(m_strConnectionString, strQueryDeleteCallInfo, out strError))
            {
                return true;
            }
            else
            {
                clsMain.g_LogMng.AddExceptionLog(strError);
                return false;
            }
        }

        /// <summary>
        /// Looks up the settings sequence for the location, then reads the server address, path and
        /// password stored under that sequence. An empty lookup result returns false, leaving the row
        /// for a later pass.
        /// </summary>
        bool ConnectToBackupServer(string strLocationId)
        {
            string strQueryDeleteLocation = " SELECT p.*, g.Sequence " +
                                               "FROM[ElriRix].[dbo].[OfflinePath] as p " +
                                               " inner join TF_GeneralSetting as g " +
                                                  "on p.GeneralSettingPointer = g.TF_Id " +
                                               " where p.TF_Id = '" + (strLocationId ?? "").Replace("'", "''") + "'";
            DataTable dt = new DataTable();
            string strError = "";
            if (clsGeneralTools.FillDataTable(m_strConnectionString, strQueryDeleteLocation, out dt, out strError))
            {
                if (dt.Rows.Count == 0)
                    return false;
                // A null Sequence makes Convert.ToInt32 throw, and the exception reaches the catch
                // in the main loop.
                int iSequence = Convert.ToInt32(dt.Rows[0]["Sequence"]);
                DraleDor.clsGeneralSetting Key = new DraleDor.clsGeneralSetting(m_strConnectionString);
                string sIPAddress_Backup_Server = Key.GetStrValue_WithoutEncription("c0f6217f-e097-432b-ab6f-12260e7c6b7d", iSequence);
                string sNetworkPath = Key.GetStrValue_WithoutEncription("e98bd5bf-e05d-4df2-aacd-6ddc67704c7e", iSequence);
                // All three values are read under the same sequence, and only the password goes
                // through the decrypting getter.
                string sNetworkPassword = Key.GetStrValue_WithEncription("ad68b873-23de-4669-af39-56a85a67ba1f", iSequence);
                // The authentication result is returned as it is. False leaves the row at 0.
                return MSIAuthentication.clsAuthentication.IsAuthenticated(sIPAddress_Backup_Server, sNetworkPath, sNetworkPassword, true, false);
            }
            else
            {
                clsMain.g_LogMng.AddExceptionLog(strError);
                return false;
            }
        }

        bool DeleteFile(string strPath)
        {
            try
            {
                // File.Delete does not throw when the file is missing from a folder that exists,
                // so that case counts as deleted and the row is marked 2.
                System.IO.File.Delete(strPath);
                clsMain.g_LogMng.AddReportLog("The file '" + strPath + "' is deleted", (sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);
                return true;
            }
            catch (Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog(ex.Message);
                return false;
            }
        }
        /// <summary>
        /// Returns the yyyyMM of the Persian month iMonthForSetting months before today, with month
        /// 1 wrapping to month 12 of the year before.
        /// </summary>
        int GetDateForSetting(int iMonthForSetting)
        {
            PersianCalendar pc = new PersianCalendar();
            int iMonth;
            int iYear = pc.GetYear(DateTime.Now);
            iMonth = pc.GetMonth(DateTime.Now);
            for (int i = 0; i < iMonthForSetting; i++)
            {
                iMonth = iMonth - 1;
                if (iMonth == 0)
                {
                    iMonth = 12;
                    iYear = iYear - 1;
                }
            }
            return Convert.ToInt32(iYear.ToString("0000") + iMonth.ToString("00"));
        }
        /// <summary>
        /// Returns true for a name with exactly one underscore whose suffix parses and is at or
        /// below the cut-off. A non-numeric suffix returns false instead of throwing.
        /// </summary>
        bool CheckDateForDelete(string strTableName, int iDateForDelete)
        {
            string[] lstTable = strTableName.Split('_');
            if (lstTable.Length == 2)
            {
                int iTableDate;
                if (!int.TryParse(lstTable[1], out iTableDate))
                    return false;
                if (iTableDate <= iDateForDelete)
                    return true;
                return false;
            }
            return false;
        }
        /// <summary>
        /// Holds one row from GetTableToDelete: the row's TF_Id, its LocationID and the full file
        /// path built in SQL.
        /// </summary>
        class clsCallInfoTable
        {
            public string m_strTF_Id;
            public string m_strLocationId;
            public string m_strPath;
        }
    }
}
