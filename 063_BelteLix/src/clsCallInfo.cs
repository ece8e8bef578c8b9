/*
 * Fills in phone-book details for pending rows of one offline call-info table, using a background
 * worker. The constructor stores the table name and starts a thread, which polls the table through
 * clsMain.m_SqlMng and sleeps five seconds when nothing is pending. For each row, a small state
 * machine tries up to four number columns in a fixed order and stops at the first one Find
 * matches. The outcome is written back as a match or as -1. Stop clears the loop flag, and the
 * thread exits after finishing its current pass.
 */
using System;

namespace BelteLix
{
    internal class clsCallInfo
    {
        /// <summary>
        /// Read by the worker thread before each pass; cleared only by Stop.
        /// </summary>
        private bool m_bContinue = true;
        /// <summary>
        /// Public so clsMain can find this worker by table name.
        /// </summary>
        public string m_strTableName = "";

        public clsCallInfo(string strTableName)
        {
            m_strTableName = strTableName;
            System.Threading.Thread T = new System.Threading.Thread(new System.Threading.ThreadStart(MainJobOfflineCallInfo));
            T.Start();
        }

        public void Stop()
        {
            m_bContinue = false;
        }

        #region OfflineCallInfo

        /// <summary>
        /// The four non-final states are tried in declaration order. A match jumps to
        /// FinishAndFind, an empty or unmatched column moves to the next state, and
        /// OfflineCallNumber falls through to FinishAndNotFind.
        /// </summary>
        enum eState { Cid, OfflineCid, CallNumber, OfflineCallNumber, FinishAndFind, FinishAndNotFind };
        /// <summary>
        /// Thread body started by the constructor; loops until Stop is called.
        /// </summary>
        private void MainJobOfflineCallInfo()
        {
            while (m_bContinue)
            {
                try
                {
                    // The query returns at most 100 pending rows, so a larger backlog is worked
                    // off over several passes with no sleep in between.
                    System.Data.DataTable dt = clsMain.m_SqlMng.GetOfflineCallInfo(m_strTableName);
                    if (dt != null)
                    {
                        if (dt.Rows.Count == 0)
                        {
                            System.Threading.Thread.Sleep(5 * 1000);
                            continue;
                        }

                        for (int iRow = 0; iRow < dt.Rows.Count; iRow++)
                        {
                            // Find fills these on a match. On a miss they go unused, because the
                            // not-found update writes only -1.
                            int iPhoneBookId = 0;
                            string strPhoneBookName = "";
                            int iPercent = 0;

                            // Example: CallerID empty, OfflineCid "12345" unmatched, CallNumbers
                            // matched, traces Cid, then OfflineCid, then CallNumber, then
                            // FinishAndFind, and OfflineTone is never read.
                            eState state = eState.Cid;
                            // Each state either finishes or moves to a later one, so the loop
                            // takes at most four steps.
                            while (state != eState.FinishAndFind && state != eState.FinishAndNotFind)
                            {
                                switch (state)
                                {
                                    case eState.Cid:
                                        string strNumberCid = dt.Rows[iRow]["CallerID"].ToString();
                                        if (strNumberCid.Length == 0)
                                        {
                                            clsMain.m_LogMng.AddReportLog("OfflineCallInfo : CallerId Feild is empty.", MSILog.clsLog.eLogLevel.medium, MSILog.clsLog.eLogGroups.Parser);
                                            state = eState.OfflineCid;
                                        }
                                        else
                                        {
                                            if (Find(strNumberCid, ref iPhoneBookId, ref strPhoneBookName, ref iPercent) == false)
                                            {
                                                state = eState.OfflineCid;
                                            }
                                            else
                                            {
                                                state = eState.FinishAndFind;
                                            }
                                        }
                                        break;
                                    case eState.OfflineCid:
                                        string strNumberOfflineCid = dt.Rows[iRow]["OfflineCid"].ToString();
                                        if (strNumberOfflineCid.Length == 0)
                                        {
                                            clsMain.m_LogMng.AddReportLog("OfflineCallInfo : OfflineCid Feild is empty.", MSILog.clsLog.eLogLevel.medium, MSILog.clsLog.eLogGroups.Parser);
                                            state = eState.CallNumber;
                                        }
                                        else
                                        {
                                            if (Find(strNumberOfflineCid, ref iPhoneBookId, ref strPhoneBookName, ref iPercent) == false)
                                            {
                                                state = eState.CallNumber;
                                            }
                                            else
                                            {
                                                state = eState.FinishAndFind;
                                            }
                                        }
                                        break;
                                    case eState.CallNumber:
                                        string strNumbers = dt.Rows[iRow]["CallNumbers"].ToString();

                                        // An empty CallNumbers column moves on without a log
                                        // entry, unlike the other three columns.
                                        if (strNumbers.Length == 0)
                                        {
                                            state = eState.OfflineCallNumber;
                                        }
                                        else
                                        {
                                            clsMain.m_LogMng.AddReportLog("BelteLix - strNumber: " + strNumbers, MSILog.clsLog.eLogLevel.low, MSILog.clsLog.eLogGroups.Parser);
                                            // The whole column text is passed to Find as a single
                                            // number.
                                            if (Find(strNumbers, ref iPhoneBookId, ref strPhoneBookName, ref iPercent) == false)
                                            {
                                                state = eState.OfflineCallNumber;
                                            }
                                            else
                                            {
                                                state = eState.FinishAndFind;
                                            }
                                        }
                                        break;
                                    case eState.OfflineCallNumber:
                                        string strNumberOfflineTone = dt.Rows[iRow]["OfflineTone"].ToString();
                                        if (strNumberOfflineTone.Length == 0)
                                        {
                                            clsMain.m_LogMng.AddReportLog("OfflineCallInfo : OfflineTone Feild is empty.", MSILog.clsLog.eLogLevel.medium, MSILog.clsLog.eLogGroups.Parser);
                                            state = eState.FinishAndNotFind;
                                        }
                                        else
                                        {
                                            if (Find(strNumberOfflineTone, ref iPhoneBookId, ref strPhoneBookName, ref iPercent) == false)
                                            {
                                                state = eState.FinishAndNotFind;
                                            }
                                            else
                                            {
                                                state = eState.FinishAndFind;
                                            }
                                        }
                                        break;
                                }
                            }
                            // Found and not-found rows both get an id written, -1 when not found,
                            // so the row leaves the pending read.
                            if (state == eState.FinishAndFind)
                                clsMain.m_SqlMng.SetPhoneBookInfoInOfflineCallInfo(m_strTableName, dt.Rows[iRow]["TF_Id"].ToString(), true, iPhoneBookId, strPhoneBookName, iPercent);
                            else
                                clsMain.m_SqlMng.SetPhoneBookInfoInOfflineCallInfo(m_strTableName, dt.Rows[iRow]["TF_Id"].ToString(), false, iPhoneBookId, strPhoneBookName, iPercent);
                        }
                    }
                }
                catch (Exception ex)
                {
                    // An exception drops the rest of the batch. Rows not yet written keep a null
                    // id and are picked up on the next pass.
                    clsMain.m_LogMng.AddExceptionLog(ex.Message, MSILog.clsLog.eLogLevel.low, MSILog.clsLog.eLogGroups.Parser);
                }
            }
        }


        #endregion

        /// <summary>
        /// Looks one number up in the phone book, fills the ref arguments on a match, and logs the
        /// result. Numbers shorter than three characters return false without a lookup. For
        /// example, "12" is skipped but "123" is looked up, a shorter minimum than the call-center
        /// worker uses.
        /// </summary>
        private bool Find(string strNumber, ref int iPhoneBookId, ref string strPhoneBookName, ref int iPercent)
        {
            // A new finder is created for every lookup.
            RalneTra.clsMain mPhoneBookFinder = new RalneTra.clsMain();
            // strComplement and eType are needed for Find's signature and are discarded
            // afterwards.
            string strComplement = "";
            RalneTra.enumPhoneType eType = default(RalneTra.enumPhoneType);
            bool bFind = false;
            if (strNumber.Length >= 3)
            {
                bFind = mPhoneBookFinder.Find(clsMain.m_strConnectionString, strNumber, ref strComplement, ref iPhoneBookId, ref strPhoneBookName, ref iPercent, ref eType);
                if (bFind)
                    clsMain.m_LogMng.AddReportLog("OfflineCallInfo: Find PhoneNumber in PhoneBook : " + strPhoneBookName + " : " + strNumber, MSILog.clsLog.eLogLevel.low, MSILog.clsLog.eLogGroups.Parser);
                else
                    clsMain.m_LogMng.AddReportLog("OfflineCallInfo: Not find PhoneNumber in PhoneBook : " + strNumber, MSILog.clsLog.eLogLevel.low, MSILog.clsLog.eLogGroups.Parser);

            }
            return bFind;
        }
    }
}
