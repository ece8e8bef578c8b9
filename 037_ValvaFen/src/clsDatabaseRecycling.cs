/*
 * Runs a background thread that drops old monthly backup tables from the database behind the
 * connection string. The constructor starts the thread at once. The thread polls a month-count
 * setting every 10 seconds until it reads non-zero. On each pass it turns that count into a
 * Persian yyyyMM cut-off, lists the callinfo and CallCenterMessage tables, and drops each one
 * whose numeric suffix is at or below the cut-off. Stop only clears a flag, and the thread sees it
 * at its next loop check, so stopping can take up to one 10-second sleep.
 */
using DraleDor;
using BRADATEC;
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.Linq;

namespace ValvaFen
{
    class clsDatabaseRecycling
    {
        /// <summary>
        /// Starts true, so the thread runs from construction. Stop clears it, and the worker reads
        /// it before each wait and each pass.
        /// </summary>
        bool m_bContinue = true;
        string m_strConnectionString;
        public clsDatabaseRecycling(string strConnectionString)
        {
            this.m_strConnectionString = strConnectionString;
            // No separate Start call exists, so creating an instance is enough to begin recycling.
            System.Threading.Thread ThreadJob = new System.Threading.Thread(new System.Threading.ThreadStart(MainJob));
            ThreadJob.Start();
        }
        public void Stop()
        {
            this.m_bContinue = false;
        }
        void MainJob()
        {
            clsMain.g_LogMng.AddReportLog("Start Delete Old Physical Files thread...", (sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);

            int iMonthForSetting = 0;
            // Keeps polling while the value is 0, which is also what GetSettingMonth returns when
            // reading the setting throws.
            while (iMonthForSetting == 0 && m_bContinue)
            {
                iMonthForSetting = GetSettingMonth();
                if (iMonthForSetting == 0)
                {
                    clsMain.g_LogMng.AddReportLog("NO setting for database recycling.", (sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);
                    System.Threading.Thread.Sleep(10000);
                }
                else
                    clsMain.g_LogMng.AddReportLog("Delete Old tables Setting : " + iMonthForSetting, (sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);
            }

            // The month count is read only once, before this loop, so a changed setting takes
            // effect only after a restart. The cut-off is worked out again on each pass, every 10
            // seconds, so it moves forward when the Persian month changes.
            while (m_bContinue)
            {
                // Example: a setting of 3 in Persian month 1402/02 steps back to 01, then wraps to
                // 1401/12, then reaches 1401/11, giving 140111.
                int iDateForDelete = GetDateForSetting(iMonthForSetting);
                clsMain.g_LogMng.AddReportLog("It must be delete the tables before " + iDateForDelete, (sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);

                List<string> lstBTableName = GetCallInfoBackupTables();
                for (int i = 0; i < lstBTableName.Count; i++)
                {
                    // A name such as callinfo_140105 splits into two parts. Names with no
                    // underscore, or with more than one, are skipped without a log entry.
                    string[] lstTable = lstBTableName[i].Split('_');
                    if (lstTable.Length == 2)
                    {
                        try
                        {
                            // Equal to the cut-off counts as due, so with 140111 a table ending in
                            // 140111 is dropped. A non-numeric or out-of-range suffix makes
                            // Convert.ToInt32 throw, and the catch logs that table and moves on to
                            // the next.
                            if (Convert.ToInt32(lstTable[1]) <= iDateForDelete)
                            {
                                clsMain.g_LogMng.AddReportLog(lstBTableName[i] + " should be delted", (sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);
                                // The result is not checked here because DeleteTable logs success
                                // or failure itself.
                                DeleteTable(lstBTableName[i]);
                            }
                            else
                            {
                                clsMain.g_LogMng.AddReportLog(lstBTableName[i] + " should not be delted", (sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);
                            }
                        }
                        catch (Exception ex)
                        {
                            clsMain.g_LogMng.AddExceptionLog(lstBTableName[i] + ", " + ex.Message);
                        }
                    }
                }

                // Both lists are read fresh on each pass, so tables dropped earlier no longer
                // appear.
                List<string> lstCCTableName = GetCallCenterBackupTables();
                for (int i = 0; i < lstCCTableName.Count; i++)
                {
                    string[] lstTable = lstCCTableName[i].Split('_');
                    if (lstTable.Length == 2)
                    {
                        try
                        {
                            if (Convert.ToInt32(lstTable[1]) <= iDateForDelete)
                            {
                                clsMain.g_LogMng.AddReportLog(lstCCTableName[i] + " should be delted", (sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);
                                DeleteTable(lstCCTableName[i]);
                            }
                            else
                            {
                                clsMain.g_LogMng.AddReportLog(lstCCTableName[i] + " should not be delted", (sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);
                            }
                        }
                        catch (Exception ex)
                        {
                            clsMain.g_LogMng.AddExceptionLog(lstCCTableName[i] + ", " + ex.Message);
                        }
                    }
                }
                System.Threading.Thread.Sleep(10000);
            }
        }

        bool DeleteTable(string strTableName)
        {
            // Closing brackets are doubled so the name stays one bracketed identifier, and a null
            // name becomes an empty one. The drop always targets the dbo schema.
            string strQuery = "DROP TABLE [dbo].[" + (strTableName ?? "").Replace("]", "]]") + "]";
            string strError;
            if (clsGeneralTools.ExecuteCommand(m_strConnectionString, strQuery, out strError))
            {
                clsMain.g_LogMng.AddReportLog(strTableName + "is deleted", (sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);
                return true;
            }
            else
            {
                clsMain.g_LogMng.AddExceptionLog("ex in Delete " + strTableName + ", ex:" + strError);
                return false;
            }
        }

        int GetSettingMonth()
        {
            try
            {
                // A new settings reader is built on each call. Any exception is swallowed and
                // reported as 0, which MainJob treats as no setting.
                DraleDor.clsGeneralSetting Setting = new DraleDor.clsGeneralSetting(m_strConnectionString);
                return Setting.GetIntValue("389865ef-98fd-4c64-8e28-ad53c962c0a8", 1);
            }
            catch (Exception ex)
            {
                return 0;
            }
        }
        /// <summary>
        /// Returns the Persian year and month that lie iMonthForSetting months before today, packed
        /// as one yyyyMM integer. Each step back from month 1 wraps to month 12 of the year before.
        /// A count of 0 or less returns the current month.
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
            // Example: 1401 and month 9 give "1401" + "09", so 140109. The two-digit month keeps
            // numeric order the same as date order.
            return Convert.ToInt32(iYear.ToString("0000") + iMonth.ToString("00"));
        }

        List<string> GetCallInfoBackupTables()
        {
            // In SQL Server LIKE, _ matches any single character, so this also returns names
            // without an underscore after callinfo. The split in MainJob filters those out.
            string strQuery = @" SELECT TABLE_NAME " +
                                  " FROM INFORMATION_SCHEMA.TABLES " +
                                 " WHERE TABLE_TYPE = 'BASE TABLE' " +
                                      "AND TABLE_NAME like '%callinfo_%'";
            DataTable dt = new DataTable();
            string strError = "";
            // A failed query logs its error and returns an empty list, so that pass drops nothing
            // from this group.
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
    }
}
