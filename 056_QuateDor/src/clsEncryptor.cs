/*
 * Runs one background worker per call-info table, which encrypts recorded files in place. The
 * constructor starts the thread at once. MainJob reads the archive server settings and the key
 * once, then waits with retries until the archive server authenticates, a license exists and
 * encryption is active. After that it loops: it reads batches of unmarked rows, encrypts each file
 * and writes status 1 or 0 back through clsSqlManager. StopJob only clears the flag that every
 * loop tests, so the thread ends after its current step.
 */
using System;
using System.Collections.Generic;
using System.Windows;
using System.Threading;

namespace QuateDor
{
    class clsEncryptor
    {
        private clsSqlManager m_SqlMng;
        private Thread m_thEncryptor;
        public string m_strTableName;
        /// <summary>
        /// Set by StopJob from the supervisor thread and read by this worker's loops. Once it is
        /// false, any remaining wait loops fall through and the main loop does not run.
        /// </summary>
        private bool m_bContinu = true;
        /// <summary>
        /// Written to IsEncrypt. ReadCallInfo only picks rows where IsEncrypt is null, so either
        /// status keeps a row out of later batches.
        /// </summary>
        private const int c_iEncryptWithError = 0;
        private const int c_iEncryptSucessfully = 1;


        public clsEncryptor(string strConnectionString, string strTableName)
        {
            m_SqlMng = new clsSqlManager(strConnectionString);
            m_strTableName = strTableName;
            // There is no separate start call: the worker runs as soon as the object is built.
            m_thEncryptor = new Thread(() => MainJob());
            m_thEncryptor.Start();
        }
        public void StopJob()
        {
            m_bContinu = false;
        }

        private void MainJob()
        {
            // Read once per worker, so later setting changes take effect only for a newly created
            // encryptor.
            string strArchiveServerName = m_SqlMng.GetArchiveServerName();
            string strArchiveServerUserName = m_SqlMng.GetArchiveServerUserName();
            string strArchiveServerPassword = m_SqlMng.GetArchiveServerPassword();
            string strEncKey = m_SqlMng.GetEncryptionKey();

            //Connect to the archive server.
            while (!ConnectToTheComputer(strArchiveServerName, strArchiveServerUserName, strArchiveServerPassword, true) && m_bContinu)
            {
                System.Threading.Thread.Sleep(5000);
            }
            //Check the License.
            while (!m_SqlMng.HasLicence() && m_bContinu)
            {
                clsMain.m_LogMng.AddReportLog("NO LICENSE FOR ENCRYPTION", 1, 3);
                System.Threading.Thread.Sleep(10000);
            }
            //Check Activation.
            while(m_SqlMng.GetEncryptionActiviation() == 0 && m_bContinu)
            {
                clsMain.m_LogMng.AddReportLog("ENCRYPTION SETTING IS NOT ACTIVE", 1, 3);
                System.Threading.Thread.Sleep(10000);
            }

            while (m_bContinu)
            {
                List<clsCallInfo> listCallinfo = new List<clsCallInfo>();
                // At most 100 rows come back. A failed query also yields an empty list, so a read
                // error is handled like an empty table.
                listCallinfo = m_SqlMng.ReadCallInfo(m_strTableName);
                if (listCallinfo.Count > 0)
                {
                    clsMain.m_LogMng.AddReportLog(m_strTableName + ": There are " + listCallinfo.Count.ToString() + " rows in CallInfo to process", 1, 3);

                    // The batch loop does not test m_bContinu, so a stop request takes effect only
                    // after the rest of the batch's files are handled.
                    for (int iCounter = 0; iCounter < listCallinfo.Count; iCounter++)
                    {
                        string strErrMsg = "";
                        if (MSIEncryption.clsNorvivexFileCipher.Encrypt(listCallinfo[iCounter].m_strPath, strEncKey, ref strErrMsg))
                        {
                            clsMain.m_LogMng.AddReportLog(m_strTableName + ": The Row '" + listCallinfo[iCounter].m_strTF_Id + "' update to ENCRYPTED SUCCESSFULLY", 1, 3);
                            // The file is encrypted in place, so the row must be marked before the
                            // next pass reads it again; otherwise the file would be encrypted twice.
                            while (!m_SqlMng.UpdateCallInfo(m_strTableName, listCallinfo[iCounter].m_strTF_Id, c_iEncryptSucessfully) && m_bContinu)
                                System.Threading.Thread.Sleep(5000);
                        }
                        else
                        {
                            clsMain.m_LogMng.AddErrorLog(strErrMsg, 1, 3);
                            clsMain.m_LogMng.AddReportLog(m_strTableName + ": The Row '" + listCallinfo[iCounter].m_strTF_Id + "' update to ENCRYPTED WITH ERROR", 1, 3);
                            // Written once, without retry. If this update fails, IsEncrypt stays
                            // null and the file is tried again in a later batch.
                            m_SqlMng.UpdateCallInfo(m_strTableName, listCallinfo[iCounter].m_strTF_Id, c_iEncryptWithError);
                        }
                    }
                }
                else
                {
                    clsMain.m_LogMng.AddReportLog(m_strTableName + ": CallInfo is empty to process", 1, 3);
                    // Sleeps only when nothing was found; a non-empty batch is followed at once by
                    // the next read.
                    System.Threading.Thread.Sleep(5000);
                }
            }
        }

        /// <summary>
        /// Returns the authentication result for the archive server. Exceptions are logged and
        /// turned into false, so MainJob's loop keeps retrying every 5 seconds. The password is not
        /// written to the log.
        /// </summary>
        private bool ConnectToTheComputer(string strComputerName, string strUserName, string strPassword, bool bIPTest)
        {
            try
            {
                clsMain.m_LogMng.AddReportLog("ComputerName : " + strComputerName + ", Username     : " + strUserName, 1, 3);

                bool bSucceeded = MSIAuthentication.clsAuthentication.IsAuthenticated(strComputerName, strUserName, strPassword, bIPTest, false);
                if (!bSucceeded)
                {
                    clsMain.m_LogMng.AddErrorLog("connect to the computer " + strComputerName, 1, 3);
                }
                return bSucceeded;
            }
            catch (Exception e)
            {
                clsMain.m_LogMng.AddExceptionLog("connect to the computer " + strComputerName + ". ex: " + e.Message, 1, 3);
                return false;
            }
        }
    }
}
