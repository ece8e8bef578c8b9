/*
 * Drops old callinfo and CallCenterMessage backup tables on a thread started by Start. The thread
 * first waits for an enable setting, then reads a month count. On each pass it turns the count
 * into a Persian yyyyMM cut-off and tests every table whose suffix is strictly below it. A due
 * callinfo table is dropped only when every row has IsDeleted 2 or 3, the values clsDeleteFile
 * writes after handling each row's file. A due CallCenterMessage table is dropped on the date test
 * alone. The run flag is static, so Start or Stop on any instance affects the threads of every
 * instance.
 */
using BRADATEC;
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.Linq;

namespace ValvaFen
{
    class clsDeleteDatabase
    {
        /// <summary>
        /// Because this flag is static and shared by all instances, Stop on one instance ends the
        /// loops of threads started from any instance at their next check.
        /// </summary>
        static bool m_bContinu = false;
        private string m_strConnectionString;
        public clsDeleteDatabase(string strConnectionString)
        {
            this.m_strConnectionString = strConnectionString;
        }
        public void Start()
        {
            // Set before the thread starts so that its first loop check already sees true.
            m_bContinu = true;
            System.Threading.Thread ThreadJob = new System.Threading.Thread(() => DoThreadJobDeleteOldTables());
            ThreadJob.Start();
        }
        public void Stop()
        {
            m_bContinu = false;
        }
        public void DoThreadJobDeleteOldTables()
        {
            clsMain.g_LogMng.AddReportLog("Start Delete Old Tables thread...", (sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);
            bool bDeleteDB = GetSettingDeleteDB();
            // Nothing runs until the enable setting reads exactly 1. The setting is polled every
            // 20 seconds, and Stop ends this wait at the next poll.
            while (bDeleteDB == false && m_bContinu)
            {
                clsMain.g_LogMng.AddReportLog("No setting to delete tables. ", (sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);
                System.Threading.Thread.Sleep(20000);
                bDeleteDB = GetSettingDeleteDB();
            }

            // The month count is read here. A value of 0 makes the loop below idle and read the
            // setting again.
            int iMonthForSetting = GetSettingMonth();
            clsMain.g_LogMng.AddReportLog("Delete Old Tables Setting : " + iMonthForSetting, (sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);
            while (m_bContinu)
            {
                try
                {
                    // A value of 0 comes from an unset setting or from a read that threw. The wait
                    // below checks the flag every second, so Stop ends it within about a second.
                    if (iMonthForSetting == 0)
                    {
                        clsMain.g_LogMng.AddReportLog("No setting for delete old file", (sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);
                        for (int i = 0; i < 10 && m_bContinu; i++)
                        {
                            System.Threading.Thread.Sleep(1000);
                        }
                        iMonthForSetting = GetSettingMonth();
                    }
                    else
                    {
                        // Recomputed on every pass from today's Persian date. Example: a setting
                        // of 2 in month 1402/01 wraps to 1401/12 and then 1401/11, giving 140111.
                        int iDateForDelete = GetDateForSetting(iMonthForSetting);
                        clsMain.g_LogMng.AddReportLog("It must be delete the table before " + iDateForDelete, (sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);

                        List<string> lstBTableName = GetCallInfoBackupTables();
                        // With no callinfo tables the pass pauses 20 seconds here, then still goes
                        // on to the CallCenterMessage tables.
                        if (lstBTableName.Count == 0)
                        {
                            clsMain.g_LogMng.AddReportLog("There are no backup CallInfo table", (sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);
                            System.Threading.Thread.Sleep(20000);
                        }
                        else
                        {
                            for (int i = 0; i < lstBTableName.Count; i++)
                            {
                                // The comparison is strict: with a cut-off of 140111,
                                // callinfo_140110 is due but callinfo_140111 is not.
                                if (CheckDateForDelete(lstBTableName[i], iDateForDelete))
                                {
                                    clsMain.g_LogMng.AddReportLog("The table " + lstBTableName[i] + " is older than " + iDateForDelete, (sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);
                                    // A table with any row still at another IsDeleted value, such
                                    // as 0, is kept and checked again on a later pass.
                                    if (CheckTableForDelete(lstBTableName[i]))
                                    {
                                        // A failed drop is logged inside DeleteTable, and the
                                        // table comes back in the next pass's list to be tried
                                        // again.
                                        if (DeleteTable(lstBTableName[i]))
                                        {
                                            clsMain.g_LogMng.AddReportLog("The table " + lstBTableName[i] + " is deleted successfully.", (sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);
                                        }
                                    }
                                }
                                else
                                {
                                    clsMain.g_LogMng.AddReportLog("The table " + lstBTableName[i] + " is not older than " + iDateForDelete, (sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);
                                }
                            }

                        }

                        // This list is read even when the callinfo step found nothing. These
                        // tables skip the row check and are judged on the date alone.
                        List<string> lstCCTableName = GetCallCenterBackupTables();
                        if (lstCCTableName.Count == 0)
                        {
                            clsMain.g_LogMng.AddReportLog("There are no backup CallCenter table", (sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);
                            System.Threading.Thread.Sleep(20000);
                        }
                        else
                        {
                            for (int i = 0; i < lstCCTableName.Count; i++)
                            {
                                if (CheckDateForDelete(lstCCTableName[i], iDateForDelete))
                                {
                                    clsMain.g_LogMng.AddReportLog("The table " + lstCCTableName[i] + " is older than " + iDateForDelete, (sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);
                                    // A due CallCenterMessage table is dropped whatever its rows
                                    // hold.
                                    if (DeleteTable(lstCCTableName[i]))
                                    {
                                        clsMain.g_LogMng.AddReportLog("The table " + lstCCTableName[i] + " is deleted successfully.", (sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);
                                    }
                                }
                                else
                                {
                                    clsMain.g_LogMng.AddReportLog("The table " + lstCCTableName[i] + " is not older than " + iDateForDelete, (sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);
                                }
                            }

                        }
                    }
                }
                catch (Exception ex)
                {
                    // Any exception in a pass is logged, and the loop goes straight on to its next
                    // flag check and pass.
                    clsMain.g_LogMng.AddExceptionLog("ex in Delete Old Tables, ex:" + ex.Message);
                }
            }
        }

        /// <summary>
        /// Returns true only when the value is exactly 1. Any other value, or an exception while
        /// reading, counts as disabled and keeps the thread in its first wait.
        /// </summary>
        bool GetSettingDeleteDB()
        {
            try
            {
                DraleDor.clsGeneralSetting Setting = new DraleDor.clsGeneralSetting(m_strConnectionString);
                int iRes = Setting.GetIntValue("0e105326-0f45-4346-825c-cf13473d2394", 1);
                if (iRes == 1)
                    return true;
                return false;
            }
            catch (Exception ex)
            {
                return false;
            }
        }
        int GetSettingMonth()
        {
            try
            {
                DraleDor.clsGeneralSetting Setting = new DraleDor.clsGeneralSetting(m_strConnectionString);
                // Failures are swallowed and returned as 0, which sends the main loop into its
                // idle branch.
                return Setting.GetIntValue("389865ef-98fd-4c64-8e28-ad53c962c0a8", 1);
            }
            catch (Exception ex)
            {
                return 0;
            }
        }
        List<string> GetCallInfoBackupTables()
        {
            // LIKE treats _ as any one character, so CheckDateForDelete's split filters the names
            // further.
            string strQuery = @" SELECT TABLE_NAME " +
                                  " FROM INFORMATION_SCHEMA.TABLES " +
                                 " WHERE TABLE_TYPE = 'BASE TABLE' " +
                                      "AND TABLE_NAME like '%callinfo_%'";
            DataTable dt = new DataTable();
            string strError = "";
            // On failure the error is logged and an empty list is returned. The main loop then
            // reports no backup tables and waits 20 seconds.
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
        List<string> GetCallCenterBackupTables()
        {
            string strQuery = @" SELECT TABLE_NAME " +
                                  " FROM INFORMATION_SCHEMA.TABLES " +
                                 " WHERE TABLE_TYPE = 'BASE TABLE' " +
                                      "AND TABLE_NAME like '%CallCenterMessage_%'";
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
        /// <summary>
        /// Steps back one Persian month at a time from today, wrapping month 1 to month 12 of the
        /// year before, and packs the result as yyyyMM. A count of 0 or less gives the current
        /// month.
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
        /// Only names with exactly one underscore are tested, and the part after it must parse as
        /// the yyyyMM stamp. Example: CallCenterMessage_140105 gives 140105.
        /// </summary>
        bool CheckDateForDelete(string strTableName, int iDateForDelete)
        {
            string[] lstTable = strTableName.Split('_');
            if (lstTable.Length == 2)
            {
                // A non-numeric suffix is treated as not due, so the rest of the pass still runs.
                int iTableDate;
                if (!Int32.TryParse(lstTable[1], out iTableDate))
                    return false;
                if (iTableDate < iDateForDelete)
                    return true;
                return false;
            }
            return false;
        }
        bool CheckTableForDelete(string strTableName)
        {
            // The name is bracket-quoted with its closing brackets doubled, and the same quoted
            // name is used in both count queries.
            string strSafeTableName = "[" + (strTableName ?? "").Replace("]", "]]") + "]";
            string strQuery = "select count(*) from " + strSafeTableName + " where IsDeleted  = 2 or IsDeleted = 3";
            string strQuery2 = "select Count(*) from " + strSafeTableName;

            DataTable dt = new DataTable();
            DataTable dt2 = new DataTable();
            string strError = "";
            string strError2 = "";
            if (clsGeneralTools.FillDataTable(m_strConnectionString, strQuery, out dt, out strError))
            {
                if (clsGeneralTools.FillDataTable(m_strConnectionString, strQuery2, out dt2, out strError2))
                {
                    // Each count comes back as a one-cell result, and the two are compared as
                    // text. Equal counts mean every row is marked 2 or 3. An empty table gives 0
                    // and 0, so it also counts as ready to drop.
                    if (dt.Rows[0][0].ToString() == dt2.Rows[0][0].ToString())
                    {
                        return true;
                    }
                }
            }
            // Also reached when either count query fails, so a query error keeps the table.
            return false;
        }
        bool DeleteTable(string strTableName)
        {
            // Closing brackets are doubled so the name stays one identifier, and the drop targets
            // the dbo schema. Failures are logged here and success by the caller.
            string strQuery = "DROP TABLE [dbo].[" + (strTableName ?? "").Replace("]", "]]") + "]";
            string strError;
            if (clsGeneralTools.ExecuteCommand(m_strConnectionString, strQuery, out strError))
            {
                return true;
            }
            else
            {
                clsMain.g_LogMng.AddExceptionLog("ex in Delete " + strTableName + ", ex:" + strError);
                return false;
            }
        }
    }
}
