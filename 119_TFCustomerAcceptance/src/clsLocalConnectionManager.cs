/*
 * Keeps per-day usage counters in the statistics table handled by
 * TFLicenceGeneralTools.clsSql.clsStatisticalData. StartTask arms a one-minute timer. Its handler
 * counts today's rows in the current Persian-month call tables and stores each count through
 * UpdateTableRowCount, which keeps one row per object per day. LoginNumberPlus and UpdateFiles are
 * called from outside to bump or stamp their own named counters. Every row written here gets a
 * local modified date from GetCurentDate and a remote update date of 0, the two values the nightly
 * remote sync compares.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace TFCustomerAcceptance
{
    public class clsLocalConnectionManager
    {
        /// <summary>
        /// Set up by StartTask, which should run only once: each call adds another Elapsed
        /// subscription, so every tick would then run the handler once per call.
        /// </summary>
        private System.Timers.Timer m_timerManager = new System.Timers.Timer();
        private string m_strConnectionString;

        public clsLocalConnectionManager(string strConnectionString)
        {
            m_strConnectionString = strConnectionString;
        }

        public void StartTask()
        {
            // Sixty seconds, so the counters are refreshed about once a minute.
            // System.Timers.Timer raises Elapsed on a thread-pool thread, not on the caller's
            // thread.
            m_timerManager.Interval = 60000;
            m_timerManager.Elapsed += M_timerManager_Elapsed;
            m_timerManager.Enabled = true;
            m_timerManager.Start();
        }

        /// <summary>
        /// Each tick counts today's rows in both call tables and writes each count as today's value
        /// for its own counter object. A failed count comes back as 0, and that 0 is still written.
        /// </summary>
        private void M_timerManager_Elapsed(object sender, System.Timers.ElapsedEventArgs e)
        {
            long iRowsCount = GetCallInfoRowsCount();
            UpdateCallInfoCount(iRowsCount);
            long iRowsCount2 = GetCallCenterRowsCount();
            UpdateCallCenterCount(iRowsCount2);
        }

        /// <summary>
        /// Counts logins in a single "LoginNumber" row. With no row it inserts one holding "1".
        /// With exactly one row it parses the stored text, adds one and writes it back with the
        /// current date, so "4" becomes "5". With two or more rows neither branch runs and nothing
        /// changes.
        /// </summary>
        public void LoginNumberPlus()
        {
            List<TFLicenceGeneralTools.clsSql.clsStatisticalData.clsRow> lstRow = new List<TFLicenceGeneralTools.clsSql.clsStatisticalData.clsRow>();
            bool bOk = TFLicenceGeneralTools.clsSql.clsStatisticalData.GetRow(
                                                    this.m_strConnectionString,
                                                    "LoginNumber",
                                                    ref lstRow);
            if (lstRow.Count == 0)
            {
                TFLicenceGeneralTools.clsSql.clsStatisticalData.clsRow NewRow = new TFLicenceGeneralTools.clsSql.clsStatisticalData.clsRow();
                // The empty machine code pointer is filled with the server id only on the copy the
                // remote manager uploads. A remote date of 0 is below any modified date, so the
                // next nightly sync always pushes this row.
                NewRow.m_strTF_Id = BRADATEC.clsGeneralTools.CreateGuid();
                NewRow.m_strMachineCodePointer = "";
                NewRow.m_strObjectName = "LoginNumber";
                NewRow.m_strValue = "1";
                NewRow.m_iLocalModifiedDate = GetCurentDate();
                NewRow.m_iRemoteUpdateDate = 0;
                NewRow.m_strDescription = "";
                bool brtn = TFLicenceGeneralTools.clsSql.clsStatisticalData.AddToTable(
                                                                 this.m_strConnectionString,
                                                                 NewRow);
            }
            else if (lstRow.Count == 1)
            {
                // Convert.ToInt32 needs the stored value to be decimal text within int range and
                // throws otherwise.
                int iValue = Convert.ToInt32(lstRow[0].m_strValue);
                iValue++;
                string strValue = iValue.ToString();
                bool brtn = TFLicenceGeneralTools.clsSql.clsStatisticalData.UpdateTable_LocalDateAndValue_Specific(m_strConnectionString, 
                                                                             lstRow[0].m_strTF_Id,
                                                                             strValue,
                                                                             GetCurentDate());
            }
        }

        /// <summary>
        /// The table name takes the Persian year (four digits) and month (two digits), so Persian
        /// month 7 gives a name ending in 07. The filter, by contrast, compares
        /// StartSaveDataGregorian with the Gregorian date as an unquoted eight-digit yyyyMMdd
        /// number.
        /// </summary>
        private long GetCallInfoRowsCount()
        {
            long iRowsCount = 0;

            System.Globalization.PersianCalendar pr = new System.Globalization.PersianCalendar();
            string strTableName = "OfflineCallInfo_" + pr.GetYear(DateTime.Now).ToString("0000") + pr.GetMonth(DateTime.Now).ToString("00");
            string strSql = "select count(*)" +
                            " from [dbo].[" + strTableName + "]" +
                            " where StartSaveDataGregorian = " + DateTime.Now.Year.ToString("0000") + DateTime.Now.Month.ToString("00") + DateTime.Now.Day.ToString("00") + "  ";
            System.Data.DataTable dt = new System.Data.DataTable();
            string strErr = "";
            // If FillDataTable reports failure, the count stays 0. On success, count(*) without
            // grouping always yields exactly one row, so Rows[0][0] exists.
            if (BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, strSql, ref dt, ref strErr, ""))
            {
                iRowsCount = System.Convert.ToInt64(dt.Rows[0][0]);
            }
            return iRowsCount;
        }

        private long GetCallCenterRowsCount()
        {
            long iRowsCount = 0;

            System.Globalization.PersianCalendar pr = new System.Globalization.PersianCalendar();
            // Same pattern as GetCallInfoRowsCount, but here the Gregorian yyyyMMdd text is quoted
            // and compared with startdate.
            string strTableName = "CallCenterMessage_" + pr.GetYear(DateTime.Now).ToString("0000") + pr.GetMonth(DateTime.Now).ToString("00");
            string strSql = "select count(*)" +
                            " from [dbo].[" + strTableName + "]" +
                            " where startdate = '" + DateTime.Now.Year.ToString("0000") + DateTime.Now.Month.ToString("00") + DateTime.Now.Day.ToString("00") + "'  ";
            System.Data.DataTable dt = new System.Data.DataTable();
            string strErr = "";
            if(BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, strSql, ref dt,ref strErr,""))
            {
                iRowsCount = System.Convert.ToInt64(dt.Rows[0][0]);
            }

            return iRowsCount;
        }

        private void UpdateCallInfoCount(long iCount)
        {
            UpdateTableRowCount("OfflineCallInfoRecordNumber", iCount);
        }

        private bool UpdateCallCenterCount(long iCount)
        {
            return UpdateTableRowCount("CallCenterMessageRecordNumber", iCount);
        }

        /// <summary>
        /// Stores iCount as today's value for strObjectName. It first looks for a row whose
        /// modified date has the same first eight digits as now (Persian year, month and day) and
        /// overwrites that row, so repeated ticks on one day keep rewriting one row. Failing that,
        /// it adds a row while fewer than seven exist for the object. Otherwise it passes the value
        /// to UpdateTable_LocalDateAndValue_Min instead of adding.
        /// </summary>
        private bool UpdateTableRowCount(string strObjectName,long iCount)
        {
            long iDate = GetCurentDate();
            List<TFLicenceGeneralTools.clsSql.clsStatisticalData.clsRow> lstRow = new List<TFLicenceGeneralTools.clsSql.clsStatisticalData.clsRow>();
            bool bOk = TFLicenceGeneralTools.clsSql.clsStatisticalData.GetRow(
                                                  this.m_strConnectionString,
                                                  strObjectName,
                                                  ref lstRow);

            foreach (var item in lstRow)
            {
                // strYear holds the Persian year, month and day digits. Substring(0, 8) assumes a
                // stored date of at least eight digits, like the 14-digit values from
                // GetCurentDate; a shorter value such as 0 would throw.
                string strYear = item.m_iLocalModifiedDate.ToString().Substring(0, 8);
                string strCurDate = iDate.ToString().Substring(0, 8);
                if (strYear == strCurDate)
                {
                    return TFLicenceGeneralTools.clsSql.clsStatisticalData.UpdateTable_LocalDateAndValue_Specific(m_strConnectionString,
                                                                                  item.m_strTF_Id,
                                                                                  iCount.ToString(),
                                                                                  iDate);
                }
            }
            int iCountOfTbl = TFLicenceGeneralTools.clsSql.clsStatisticalData.GetCountOfEachObject(m_strConnectionString, strObjectName);
            if (iCountOfTbl < 7)
            {
                TFLicenceGeneralTools.clsSql.clsStatisticalData.clsRow NewRow = new TFLicenceGeneralTools.clsSql.clsStatisticalData.clsRow();
                NewRow.m_strTF_Id = BRADATEC.clsGeneralTools.CreateGuid();
                NewRow.m_strMachineCodePointer = "";
                NewRow.m_strObjectName = strObjectName;
                NewRow.m_strValue = iCount.ToString();
                NewRow.m_iLocalModifiedDate = iDate;
                NewRow.m_iRemoteUpdateDate = 0;
                NewRow.m_strDescription = "";
                return TFLicenceGeneralTools.clsSql.clsStatisticalData.AddToTable(
                                                                this.m_strConnectionString,
                                                                NewRow);
            }
            else
            {
                return TFLicenceGeneralTools.clsSql.clsStatisticalData.UpdateTable_LocalDateAndValue_Min(m_strConnectionString,
                                                                              strObjectName,
                                                                              iCount.ToString(),
                                                                              iDate);
            }
        }

        /// <summary>
        /// Builds local time as a 14-digit Persian-calendar number yyyyMMddHHmmss. Fields go from
        /// most to least significant, so a later time gives a larger number; the sync relies on
        /// this when comparing local and remote dates.
        /// </summary>
        private long GetCurentDate()
        {
            System.Globalization.PersianCalendar pr = new System.Globalization.PersianCalendar();
            string strYear = pr.GetYear(DateTime.Now).ToString("0000");
            string stMounth = pr.GetMonth(DateTime.Now).ToString("00");
            string strDay = pr.GetDayOfMonth(DateTime.Now).ToString("00");
            string strHour = pr.GetHour(DateTime.Now).ToString("00");
            string strMinute = pr.GetMinute(DateTime.Now).ToString("00");
            string strSecond = pr.GetSecond(DateTime.Now).ToString("00");

            return Convert.ToInt64(strYear + stMounth + strDay + strHour + strMinute + strSecond);
        }

        /// <summary>
        /// The first call inserts an "UpdateFiles" row with value "1". Later calls pass "1" and the
        /// current date to UpdateTable_LocalDateAndValue_Min. Returns false when the row lookup
        /// fails, otherwise the result of the write.
        /// </summary>
        public bool UpdateFiles()
        {
            long iDate = GetCurentDate();
            List<TFLicenceGeneralTools.clsSql.clsStatisticalData.clsRow> lstRow = new List<TFLicenceGeneralTools.clsSql.clsStatisticalData.clsRow>();
            bool bOk = TFLicenceGeneralTools.clsSql.clsStatisticalData.GetRow(
                                                  this.m_strConnectionString,
                                                  "UpdateFiles",
                                                  ref lstRow);
            if (bOk)
            {
                if (lstRow.Count == 0)
                {
                    TFLicenceGeneralTools.clsSql.clsStatisticalData.clsRow NewRow = new TFLicenceGeneralTools.clsSql.clsStatisticalData.clsRow();
                    NewRow.m_strTF_Id = BRADATEC.clsGeneralTools.CreateGuid();
                    NewRow.m_strMachineCodePointer = "";
                    NewRow.m_strObjectName = "UpdateFiles";
                    NewRow.m_strValue = "1";
                    NewRow.m_iLocalModifiedDate =iDate;
                    NewRow.m_iRemoteUpdateDate = 0;
                    NewRow.m_strDescription = "";
                    return TFLicenceGeneralTools.clsSql.clsStatisticalData.AddToTable(
                                                                     this.m_strConnectionString,
                                                                     NewRow);
                }
                else
                {
                    return TFLicenceGeneralTools.clsSql.clsStatisticalData.UpdateTable_LocalDateAndValue_Min(m_strConnectionString,
                                                                                  "UpdateFiles",
                                                                                  "1",
                                                                                  iDate);
                }
            }
            return false;
        }
    }
}
