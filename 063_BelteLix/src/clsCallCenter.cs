/*
 * Fills in phone-book details for pending rows of one call-center message table, using a
 * background worker. The constructor records the table name and starts a thread. That thread reads
 * pending rows through clsMain.m_SqlMng, looks up each external caller's number with
 * RalneTra.clsMain.Find, and writes the outcome back. It sleeps five seconds when nothing is
 * pending. Stop only clears the loop flag, so the thread ends after its current pass.
 */
using System;

namespace BelteLix
{
    internal class clsCallCenter
    {
        /// <summary>
        /// The worker thread checks this before each pass; once Stop clears it, no new pass begins.
        /// </summary>
        private bool m_bContinue = true;
        /// <summary>
        /// Public so clsMain can match a running worker to a table name; it is set before the
        /// thread starts.
        /// </summary>
        public string m_strTableName = "";

        public clsCallCenter(string strTableName)
        {
            m_strTableName = strTableName;
            System.Threading.Thread T = new System.Threading.Thread(new System.Threading.ThreadStart(MainJobCallCenterMessage));
            T.Start();
        }

        public void Stop()
        {
            m_bContinue = false;
        }


        #region CallCenterMessage

        private void MainJobCallCenterMessage()
        {
            while (m_bContinue)
            {
                try
                {
                    // Only rows whose phone-book id is still null come back. Each processed row
                    // gets an id written, so it drops out of the next read. While rows are found,
                    // the next read starts at once, without sleeping.
                    System.Data.DataTable dt = clsMain.m_SqlMng.GetCallCenterMessage(m_strTableName);
                    if (dt != null)
                    {
                        if (dt.Rows.Count == 0)
                        {
                            System.Threading.Thread.Sleep(5 * 1000);
                            continue;
                        }

                        for (int iRow = 0; iRow < dt.Rows.Count; iRow++)
                        {
                            RalneTra.clsMain PhoneBookClass = new RalneTra.clsMain();
                            // A DBNull IsInternal is read as false, because Convert.ToBoolean
                            // would throw on its empty text.
                            bool bIsInternal = dt.Rows[iRow]["IsInternal"] != DBNull.Value && Convert.ToBoolean(dt.Rows[iRow]["IsInternal"].ToString());

                            string strNumber = "";
                            string strComplement = "";
                            int iPhoneBookId = -1;
                            string strPhoneBookName = "";
                            RalneTra.enumPhoneType eType = default(RalneTra.enumPhoneType);
                            int iPercent = 0;
                            bool bFind = false;
                            // Internal calls skip the lookup, so bFind stays false and the row is
                            // written as -1.
                            if (bIsInternal == false)
                            {
                                // CallerID is preferred; CallNumber is read only when CallerID is
                                // empty.
                                strNumber = dt.Rows[iRow]["CallerID"].ToString();
                                if (strNumber.Length == 0)
                                {
                                    clsMain.m_LogMng.AddReportLog("CallCenterMessage : CallerID Feild is empty.", MSILog.clsLog.eLogLevel.medium, MSILog.clsLog.eLogGroups.Parser);
                                    strNumber = dt.Rows[iRow]["CallNumber"].ToString();
                                    if (strNumber.Length == 0)
                                        clsMain.m_LogMng.AddReportLog("CallCenterMessage : CallNumber Feild is empty.", MSILog.clsLog.eLogLevel.medium, MSILog.clsLog.eLogGroups.Parser);
                                }
                                // Only numbers of four or more characters are looked up. For
                                // example, "123" gets no lookup and is written as not found.
                                if (strNumber.Length > 3 && strNumber.Length != 0)
                                {
                                    bFind = PhoneBookClass.Find(clsMain.m_strConnectionString, strNumber, ref strComplement, ref iPhoneBookId, ref strPhoneBookName, ref iPercent, ref eType);
                                    if (bFind)
                                        clsMain.m_LogMng.AddReportLog("CallCenterMessage : Find PhoneNumber in PhoneBook : " + strPhoneBookName + " : " + strNumber, MSILog.clsLog.eLogLevel.low, MSILog.clsLog.eLogGroups.Parser);
                                    else
                                        clsMain.m_LogMng.AddReportLog("CallCenterMessage : Not find PhoneNumber in PhoneBook : " + strNumber, MSILog.clsLog.eLogLevel.low, MSILog.clsLog.eLogGroups.Parser);

                                }
                            }
                            // Find's percent is passed on, but the call-center update writes only
                            // the id and the name.
                            clsMain.m_SqlMng.SetPhoneBookInfoInCallCenterMessage(m_strTableName, dt.Rows[iRow]["TF_Id"].ToString(), bFind, iPhoneBookId, strPhoneBookName, iPercent);
                        }
                    }
                }
                catch (Exception ex)
                {
                    // An exception drops the rest of the batch. Rows not yet updated still have a
                    // null id and are read again on the next pass.
                    clsMain.m_LogMng.AddExceptionLog(ex.Message, MSILog.clsLog.eLogLevel.low, MSILog.clsLog.eLogGroups.Parser);
                }
            }
        }
        #endregion
    }
}
