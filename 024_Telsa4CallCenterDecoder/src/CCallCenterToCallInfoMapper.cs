/*
 * Pairs decoded call-center messages with offline call records on a background thread that runs
 * until Close is called. Each pass lists the OfflineCallInfo and CallCenterMessage tables and
 * reads the call rows whose three CallCenter columns are still null. For each row it finds the
 * channel's Co, then selects messages of the same Co and direction that fall within 30 seconds of
 * the call's span. It writes the joined numbers, caller IDs and extensions back to the call row,
 * and stamps the call's id on each matched message. The call row is written even when nothing
 * matches, so it drops out of later passes.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data.SqlClient;
using System.Data;
using VelraTor;
using BRADATEC;

namespace Telsa4CallCenterDecoder
{
    /// <summary>
    /// Owns one worker thread, which the constructor starts. Every query and update goes through
    /// the same connection string.
    /// </summary>
    internal class CCallCenterToCallInfoMapper
    {
        #region Data
        /// <summary>
        /// Loop flag for Mapper. Close clears it, and the loop stops at the next check after the
        /// current pass, including any sleeps that are still pending.
        /// </summary>
        bool   m_bcontinue = true;
        string m_strConnectionString = "";
        #endregion

        #region Main Routines
        /// <summary>
        /// Stores the connection string before it starts the thread, because Mapper reads it right
        /// away.
        /// </summary>
        public CCallCenterToCallInfoMapper(string strConnectionString)
        {
            m_strConnectionString = strConnectionString;
            System.Threading.Thread t = new System.Threading.Thread(new System.Threading.ThreadStart(Mapper));
            t.Start();
        }

        public void Close()
        {
            m_bcontinue = false;
        }

        /// <summary>
        /// Worker loop. Any exception from a pass is logged, and the next pass begins at once
        /// without a pause.
        /// </summary>
        void Mapper()
        {
            while (m_bcontinue)
            {
                try
                {
                    List<string> listOfflineCallInfoTable      = DraleDor.clsGeneralTools.GetAllCallInfoTables(m_strConnectionString);
                    List<string> listCallCenterMessageInfoTable= DraleDor.clsGeneralTools.GetAllCallCenterMsgTables(m_strConnectionString);
                    // When either list is empty, the pause only keeps the loop from spinning. The
                    // for loop below still runs over whatever call tables were found.
                    if (listOfflineCallInfoTable.Count == 0 || listCallCenterMessageInfoTable.Count == 0)
                        System.Threading.Thread.Sleep(5000);

                    for (int i = 0; i < listOfflineCallInfoTable.Count; i++)
                    {
                        List<CCallInfoTable> listCallInfoRows = new List<CCallInfoTable>();
                        // On a failed read the list stays empty, and this table is skipped for
                        // this pass.
                        if (ReadCallInfo(listOfflineCallInfoTable[i], ref listCallInfoRows))
                        {
                            if (listCallInfoRows.Count == 0)
                                System.Threading.Thread.Sleep(5000);
                            for (int j = 0; j < listCallInfoRows.Count; j++)
                            {
                                string strCallCenterCo = GetCallCenterCo(listCallInfoRows[j].m_iChannelId);
                                // When the channel has no Co, the row is not updated, so its
                                // CallCenter columns stay null and it is read and logged again on
                                // every pass.
                                if (strCallCenterCo.Length == 0)
                                {
                                    clsMain.m_Log.AddReportLog(string.Format("ChannelId {0} is not assigned with a Co number in CallCenter.", listCallInfoRows[j].m_iChannelId), 1, 3);
                                }
                                else
                                {
                                    // The message table name comes from the call table's name. For
                                    // example, "OfflineCallInfo_A" maps to "CallCenterMessage_A",
                                    // and that name must appear in the listed message tables.
                                    string strCallCenterTableName = listOfflineCallInfoTable[i].Replace("OfflineCallInfo", "CallCenterMessage");
                                    if (listCallCenterMessageInfoTable.FirstOrDefault(d => d == strCallCenterTableName) != null)
                                    {
                                        List<CCallCenterTable> listCallCenterRows = new List<CCallCenterTable>();
                                        // The return value is not used here. If the Co is invalid
                                        // or the query fails, the list stays empty and the
                                        // empty-string branch below runs.
                                        ReadCallCenter(strCallCenterTableName, strCallCenterCo, listCallInfoRows[j], ref listCallCenterRows);
                                        if (listCallCenterRows.Count > 0)
                                        {
                                            // Each distinct list below compares trimmed values but
                                            // keeps the first untrimmed form it sees. Empty values
                                            // are dropped.
                                            List<string> listExtensions = new List<string>();
                                            foreach (CCallCenterTable c in listCallCenterRows)
                                            {
                                                if (c.m_strExt.Length > 0)
                                                {
                                                    if (listExtensions.FirstOrDefault(d => d.Trim() == c.m_strExt.Trim()) == null)
                                                    {
                                                        listExtensions.Add(c.m_strExt);
                                                    }
                                                }
                                            }

                                            List<string> listNumbers = new List<string>();
                                            foreach (CCallCenterTable c in listCallCenterRows)
                                            {
                                                if (c.m_strCallNumber.Length > 0)
                                                {
                                                    if (listNumbers.FirstOrDefault(d => d.Trim() == c.m_strCallNumber.Trim()) == null)
                                                    {
                                                        listNumbers.Add(c.m_strCallNumber);
                                                    }
                                                }
                                            }

                                            List<string> listCallerIDs = new List<string>();
                                            foreach (CCallCenterTable c in listCallCenterRows)
                                            {
                                                if (c.m_CallerID.Length > 0)
                                                {
                                                    if (listCallerIDs.FirstOrDefault(d => d.Trim() == c.m_CallerID.Trim()) == null)
                                                    {
                                                        listCallerIDs.Add(c.m_CallerID);
                                                    }
                                                }
                                            }

                                            // Joins the values with " or ". For example, numbers
                                            // "123" and "456" become "123 or 456", and a single
                                            // value gets no separator.
                                            string strCallNumbers = "";
                                            foreach (string s in listNumbers)
                                            {
                                                if (strCallNumbers.Length > 0)
                                                    strCallNumbers += " or ";
                                                strCallNumbers += s;
                                            }
                                            string strCallerIDs = "";
                                            foreach (string s in listCallerIDs)
                                            {
                                                if (strCallerIDs.Length > 0)
                                                    strCallerIDs += " or ";
                                                strCallerIDs += s;
                                            }
                                            // Extensions are joined with ", " instead. They end up
                                            // in the call row's CallCenterSubscriber column.
                                            string strExts = "";
                                            foreach (string s in listExtensions)
                                            {
                                                if (strExts.Length > 0)
                                                    strExts += ", ";
                                                strExts += s;
                                            }
                                            UpdateMachesInCallInfo(listOfflineCallInfoTable[i], listCallInfoRows[j].m_strCallId, strCallNumbers, strCallerIDs, strExts);
                                            // Marks every matched message with this call's id.
                                            // Because of the Count > 0 check above, the MessageID
                                            // condition list is never empty here.
                                            UpdateMachesInCallCenter(strCallCenterTableName, listCallInfoRows[j].m_strCallId, listCallCenterRows);
                                        }
                                        else
                                        {
                                            // Writing empty strings makes the three columns
                                            // non-null. The ReadCallInfo filter then stops
                                            // returning this call, so an unmatched call is tried
                                            // only once.
                                            UpdateMachesInCallInfo(listOfflineCallInfoTable[i], listCallInfoRows[j].m_strCallId, "", "", "");
                                        }
                                    }
                                    else
                                    {
                                        UpdateMachesInCallInfo(listOfflineCallInfoTable[i], listCallInfoRows[j].m_strCallId, "", "", "");
                                    }
                                }
                                // Pauses one second after each call row and one second after each
                                // table. Throughput is at most one call per second.
                                System.Threading.Thread.Sleep(1000);
                            }
                            System.Threading.Thread.Sleep(1000);

                        }
                    }
                }
                catch (Exception ex)
                {
                    clsMain.m_Log.AddExceptionLog(ex.Message, 1, 3);
                }
            }
        }
        #endregion

        #region Methods
        /// <summary>
        /// Escapes a value for a T-SQL string literal by doubling single quotes, so "O'Neil"
        /// becomes "O''Neil". Null gives "".
        /// </summary>
        string SqlText(string strValue)
        {
            return strValue == null ? "" : strValue.Replace("'", "''");
        }

        /// <summary>
        /// Escapes a name for a bracketed T-SQL identifier by doubling ']'. Null gives "".
        /// </summary>
        string SqlName(string strName)
        {
            return strName == null ? "" : strName.Replace("]", "]]");
        }

        /// <summary>
        /// Selects the rows that still need mapping: IsProcessed = 1 and all three CallCenter
        /// columns null. The ref list is replaced only when the query succeeds.
        /// </summary>
        bool ReadCallInfo(string strTableName, ref List<CCallInfoTable> listCallInfoRows)
        {
            string strCmd = " select CallId, "+
                            "        ChannelID, "+
                            "        CallNumbers, "+
                            "        CallerID, "+
                            "        OfflineCid, "+
                            "        OfflineTone, "+
                            "        PRICallerID, "+
                            "        PRINumber, "+
                            "        PRISubscriber, "+
                            "        CallType, "+
                            "        Duration, "+
                            "        StartSaveDataGregorian, "+
                            "        StartSaveTime " +
                            " from[dbo].[" + SqlName(strTableName) + "] " +
                            " where CallCenterSubscriber is null and " +
                            "        CallCenterCid is null and " +
                            "        CallCenterTone is null and " +
                            "        IsProcessed = 1";
            string strEx = "";

            DataTable dt = new DataTable();
            if (clsGeneralTools.FillDataTable(m_strConnectionString, strCmd, ref dt, ref strEx, ""))
            {
                // ChannelID and Duration are converted with no DBNull check. A null in either
                // column throws here, and the exception ends the whole pass in Mapper's catch.
                // Null date and time become 0.
                listCallInfoRows = dt.AsEnumerable().Select(r => new CCallInfoTable
                                                            {
                                                                m_strCallId = r["CallId"].ToString(),
                                                                m_iChannelId = Convert.ToInt32(r["ChannelID"]),
                                                                m_strCallNumbers = r["CallNumbers"] == DBNull.Value ? "" : r["CallNumbers"].ToString(),
                                                                m_strCallerID = r["CallerID"] == DBNull.Value ? "" : r["CallerID"].ToString(),
                                                                m_strOfflineCid = r["OfflineCid"] == DBNull.Value ? "" : r["OfflineCid"].ToString(),
                                                                m_strOfflineTone = r["OfflineTone"] == DBNull.Value ? "" : r["OfflineTone"].ToString(),
                                                                m_strPRICallerID = r["PRICallerID"] == DBNull.Value ? "" : r["PRICallerID"].ToString(),
                                                                m_strPRINumber = r["PRINumber"] == DBNull.Value ? "" : r["PRINumber"].ToString(),
                                                                m_strPRISubscriber = r["PRISubscriber"] == DBNull.Value ? "" : r["PRISubscriber"].ToString(),
                                                                m_strCallType = r["CallType"] == DBNull.Value ? "" : r["CallType"].ToString(),
                                                                m_iDuration = Convert.ToInt32(r["Duration"]),
                                                                m_iStartSaveDataGregorian = r["StartSaveDataGregorian"] == DBNull.Value ? 0 : Convert.ToInt64(r["StartSaveDataGregorian"]),
                                                                m_iStartSaveTime = r["StartSaveTime"] == DBNull.Value ? 0 : Convert.ToInt64(r["StartSaveTime"])
                                                            }).ToList<CCallInfoTable>();
                clsMain.m_Log.AddReportLog("Select Command : " + strCmd, 1, 3);
                // Returns true even when no rows qualify. The caller tells empty apart from
                // failure by the list's Count.
                clsMain.m_Log.AddReportLog("Count of rows in CallInfo "+ strTableName + ", ready to map : " + listCallInfoRows.Count.ToString(), 1, 3);
                return true;
            }
            else
            {
                clsMain.m_Log.AddExceptionLog("ex : "+strEx+", Select Command : " + strCmd, 1, 3);
                return false;
            }
        }

        /// <summary>
        /// Builds the date and time condition for a window from 30 seconds before the call's start
        /// to 30 seconds after its end, where the end is the start plus Duration. Example: start
        /// time 101500 with a duration of 60 gives an end of 101600, and the window 101430 to
        /// 101630 on one date produces " StartDate = d and  (StartTime &gt;= 101430 and StartTime
        /// &lt;= 101630) ".
        /// </summary>
        string GetTimeInWhere(long iCallInfoStartDate, long iCallInfoStartTime, int iCallInfoDuration)
        {
            long iCallInfoEndDate = 0;
            long iCallInfoEndTime = 0;
            GetNewTime(iCallInfoStartDate, iCallInfoStartTime, iCallInfoDuration, ref iCallInfoEndDate, ref iCallInfoEndTime);

            long iDateOffset1 = 0;
            long iTimeOffset1 = 0;
            // GetNewTime leaves an output at 0 when it cannot parse its input. That zero is how
            // the checks below notice a bad date or time.
            GetNewTime(iCallInfoStartDate, iCallInfoStartTime, -30, ref iDateOffset1, ref iTimeOffset1);

            long iDateOffset2 = 0;
            long iTimeOffset2 = 0;
            GetNewTime(iCallInfoEndDate, iCallInfoEndTime, 30, ref iDateOffset2, ref iTimeOffset2);

            string strDate = "";
            // If either shifted date is 0, the condition falls back to the call's own start date.
            if (iDateOffset1 != 0 && iDateOffset2!= 0)
            {
                // When the window crosses midnight, the spanning clause is complete on its own and
                // is returned without a separate time range. Example: start 235950 with a duration
                // of 20 gives a window from 235920 to 000040 on the next date.
                if (iDateOffset1==iDateOffset2)
                {
                    strDate += string.Format(" StartDate = {0}", iDateOffset1);
                }
                else
                {
                    // When the window spans midnight, the first and last dates are each bounded by
                    // their own time, and any date between them matches whole.
                    strDate += string.Format(" ((StartDate = {0} and StartTime >= {1}) or (StartDate > {0} and StartDate < {2}) or (StartDate = {2} and StartTime <= {3})) ", iDateOffset1, iTimeOffset1, iDateOffset2, iTimeOffset2);
                    return strDate;
                }
            }
            else
            {
                strDate += string.Format(" StartDate = {0}", iCallInfoStartDate);
            }

            string strTime = "";
            // A shifted time of exactly 000000 also counts as 0 here. In that case the raw start
            // and end times are used, without the 30-second margins.
            if (iTimeOffset1 != 0 && iTimeOffset2 != 0)
            {
                strTime += string.Format(" (StartTime >= {0} and StartTime <= {1}) ", iTimeOffset1, iTimeOffset2);
            }
            else
            {
                strTime += string.Format(" (StartTime >= {0} and StartTime <= {1}) ", iCallInfoStartTime, iCallInfoEndTime);
            }
            string strWhere = strDate;
            if (strTime.Length > 0)
                strWhere += " and "+strTime;
            return strWhere;
        }

        /// <summary>
        /// One OfflineCallInfo row. The start date is held as a yyyyMMdd number and the time as
        /// HHmmss, both 0 when the column is null.
        /// </summary>
        class CCallInfoTable
        {
            public string m_strCallId = "";
            public string m_strCallNumbers = "";
            public string m_strCallerID = "";
            public string m_strOfflineCid = "";
            public string m_strOfflineTone = "";
            public string m_strPRICallerID = "";
            public string m_strPRINumber = "";
            public string m_strPRISubscriber = "";
            public string m_strCallType = "";
            public int    m_iDuration = 0;
            public int    m_iChannelId = 0;

            public long   m_iStartSaveDataGregorian = 0;
            public long   m_iStartSaveTime = 0;
        }

        /// <summary>
        /// One matched CallCenterMessage row. MessageID is the key UpdateMachesInCallCenter uses to
        /// write the call id back.
        /// </summary>
        class CCallCenterTable
        {
            public int m_iMessageId = 0;
            public string m_strCallNumber = "";
            public string m_CallerID = "";
            public string m_strExt = "";
        }

        /// <summary>
        /// Returns false without querying when the Co does not parse as a long. Parsing also keeps
        /// the Co unquoted and numeric in the SQL.
        /// </summary>
        bool ReadCallCenter(string strTableNam, string strCo, CCallInfoTable ct, ref List<CCallCenterTable> listCallCenterRows)
        {
            long iCo = 0;
            if (!long.TryParse(strCo, out iCo))
            {
                clsMain.m_Log.AddExceptionLog("Invalid Co : '" + strCo + "'", 1, 3);
                return false;
            }

            string strCmd = "select MessageID, Ext, CallNumber, CallerID from [dbo].[" + SqlName(strTableNam) + "] where ";
            // When the call type has neither "Outgoing" nor "Incoming", any direction is
            // accepted.
            if (ct.m_strCallType.Contains("Outgoing"))
                strCmd += " Direction=1 ";
            else if (ct.m_strCallType.Contains("Incoming"))
                strCmd += " Direction=0 ";
            else
                strCmd += " 1=1 ";
            string strDate = GetTimeInWhere(ct.m_iStartSaveDataGregorian, ct.m_iStartSaveTime, ct.m_iDuration);
            if (strDate.Length != 0)
            {
                strCmd += " and " + strDate;
            }
            // Only messages of the call's Co with IsInternal=0 are kept, so internal calls never
            // match.
            strCmd += " and Co=" + iCo.ToString() + " and IsInternal=0";

            string strEx = "";

            DataTable dt = new DataTable();
            if (clsGeneralTools.FillDataTable(m_strConnectionString, strCmd, ref dt, ref strEx, ""))
            {
                listCallCenterRows = dt.AsEnumerable().Select(r => new CCallCenterTable
                {
                    m_iMessageId = Convert.ToInt32(r["MessageID"]),
                    m_CallerID = r["CallerID"] == DBNull.Value ? "" : r["CallerID"].ToString(),
                    m_strCallNumber = r["CallNumber"] == DBNull.Value ? "" : r["CallNumber"].ToString(),
                    m_strExt = r["Ext"] == DBNull.Value ? "" : r["Ext"].ToString()
                }).ToList<CCallCenterTable>();
                clsMain.m_Log.AddReportLog("Select Command : " + strCmd, 1, 3);
                clsMain.m_Log.AddReportLog("Count of rows in CallCenter, compatible with CallInfo row : "+listCallCenterRows.Count.ToString(), 1, 3);
                return true;
            }
            else
            {
                clsMain.m_Log.AddExceptionLog("ex : " + strEx + ", Select Command : " + strCmd, 1, 3);
                return false;
            }
        }

        /// <summary>
        /// Returns the CallCenterCo of the first matching OfflineChannel row. It returns "" when
        /// there is no row, when the value is null or when the query fails. Callers read "" as "no
        /// Co".
        /// </summary>
        string GetCallCenterCo(int iChannelId)
        {
            string strCo = "";
            string strCmd = string.Format("select CallCenterCo from [dbo].[OfflineChannel] where ChannelID={0}", iChannelId);
            
            DataTable dt = new DataTable();
            string strEx = "";
            if (clsGeneralTools.FillDataTable(m_strConnectionString, strCmd, ref dt, ref strEx, ""))
            {
                if (dt.Rows.Count > 0)
                {
                    strCo = dt.Rows[0][0] == DBNull.Value ? "" : dt.Rows[0][0].ToString();
                }
            }
            clsMain.m_Log.AddReportLog(string.Format("The founded Co Compatible with ChannelId {0} : '{1}'", iChannelId, strCo), 1, 3);
            return strCo;
        }

        /// <summary>
        /// Writes the three CallCenter columns of the call row whose CallID matches. Every value is
        /// quote-escaped.
        /// </summary>
        bool UpdateMachesInCallInfo(string strCallInfoTableName, string strCallId, string strCallCenterCallNumber, string strCallCenterCID, string strSubscriber)
        {
            string strCmd = "update [dbo].[" + SqlName(strCallInfoTableName) + "] set CallCenterTone='" + SqlText(strCallCenterCallNumber) + "', CallCenterCid='" + SqlText(strCallCenterCID) + "', CallCenterSubscriber='"+ SqlText(strSubscriber) + "' where CallID='"+SqlText(strCallId)+"'";
            string strEx = "";
            if (clsGeneralTools.ExecuteCommand(m_strConnectionString, strCmd, ref strEx, ""))
            {
                clsMain.m_Log.AddReportLog("Update Command : " + strCmd, 1, 3);
                return true;
            }
            else
            {
                clsMain.m_Log.AddExceptionLog("ex : " + strEx + ", Update Command : " + strCmd, 1, 3);
                return false;
            }

        }

        /// <summary>
        /// Example: message ids 5 and 7 give the condition " MessageID=5  or  MessageID=7 ", so
        /// every listed message gets the same CallID in one statement.
        /// </summary>
        bool UpdateMachesInCallCenter(string strCallCenterTableName, string strCallId, List<CCallCenterTable> listCallCenterRows)
        {
            string strMessageIdCmd = "";
            for (int i=0 ; i< listCallCenterRows.Count; i++)
            {
                if (i > 0) 
                    strMessageIdCmd += " or ";
                strMessageIdCmd += string.Format(" MessageID={0} ", listCallCenterRows[i].m_iMessageId);
            }

            string strCmd = "update [dbo].[" + SqlName(strCallCenterTableName) + "] set CallID='" + SqlText(strCallId) + "' where "+ strMessageIdCmd;
            string strEx = "";
            if (clsGeneralTools.ExecuteCommand(m_strConnectionString, strCmd, ref strEx, ""))
            {
                clsMain.m_Log.AddReportLog("Update Command : " + strCmd, 1, 3);
                return true;
            }
            else
            {
                clsMain.m_Log.AddExceptionLog("ex : " + strEx + ", Update Command : " + strCmd, 1, 3);
                return false;
            }
        }

        /// <summary>
        /// Adds iSecDiff seconds, which may be negative, to a yyyyMMdd date and an HHmmss time. The
        /// new values are written back in the same formats. Any parse or range error returns false
        /// and leaves both outputs unchanged.
        /// </summary>
        bool GetNewTime(long iDate, long iTime, int iSecDiff, ref long iNewDate, ref long iNewTime)
        {
            try
            {
                // The time is padded to six digits before it is sliced. For example, 93005 becomes
                // "093005", which is 09:30:05. The date is sliced as is, so it must have at least
                // eight digits.
                DateTime dtCallInfoStartDateTime = new DateTime(Convert.ToInt32(iDate.ToString().Substring(0, 4)),
                                                                Convert.ToInt32(iDate.ToString().Substring(4, 2)),
                                                                Convert.ToInt32(iDate.ToString().Substring(6, 2)),
                                                                Convert.ToInt32(iTime.ToString("000000").Substring(0, 2)),
                                                                Convert.ToInt32(iTime.ToString("000000").Substring(2, 2)),
                                                                Convert.ToInt32(iTime.ToString("000000").Substring(4, 2)));
                DateTime dtResult = dtCallInfoStartDateTime.AddSeconds(iSecDiff);

                iNewDate = Convert.ToInt64(dtResult.Year.ToString("0000") +
                                           dtResult.Month.ToString("00") +
                                           dtResult.Day.ToString("00"));
                iNewTime = Convert.ToInt64(dtResult.Hour.ToString("00") +
                                           dtResult.Minute.ToString("00") +
                                           dtResult.Second.ToString("00"));
                return true;
            }
            catch
            {
                return false;
            }
        }
        #endregion
    }
}
