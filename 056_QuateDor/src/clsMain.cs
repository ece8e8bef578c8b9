/*
 * Starts the service. The first command-line argument is the database connection string, the
 * logger listens for TCP commands on port 2029, and a supervisor thread keeps one clsEncryptor per
 * call-info table. Every 5 seconds the supervisor lists matching tables, creates workers for new
 * names, and stops and drops workers whose table is gone. Main returns after starting that thread;
 * the process stays alive because a new Thread is a foreground thread by default.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Windows;
using System.Threading;
using MSILog;

namespace QuateDor
{
    class clsMain
    {
        /// <summary>
        /// Shared by every class for logging. Main assigns it first, before any worker can log.
        /// </summary>
        public static MSILog.clsLog m_LogMng;
        private static LanriLio.CProjectPresentation m_ProjectPresentation = new LanriLio.CProjectPresentation();
        public static List<clsEncryptor> m_listEncryptor = new List<clsEncryptor>();


        public static bool m_bContinue = true;
        public const int c_iPortNumber = 2029;
        private static string m_strConnectionString;

        static void Main(string[] args)
        {

            clsMain.m_LogMng = new clsLog("QuateDor", true, c_iPortNumber);
            clsMain.m_LogMng.m_eventTcpReceived += new clsLog.TcpReceivedHandler(m_TcpServer_Rec);
            // Without an argument, only an error is logged and no worker thread starts.
            if (args.Length > 0)
            {
                m_strConnectionString = args[0];
                m_ProjectPresentation.ProjectStatus(clsMain.m_LogMng, LanriLio.CProjectPresentation.eProjects.QuateDor, LanriLio.CProjectPresentation.eProjectStatus.e_StartProject);
                Thread thMainTask = new Thread(MainTask);
                thMainTask.Start();
            }
            else
            {
                clsMain.m_LogMng.AddErrorLog("Error in calling the program, arguments is not correct", 1, 3);
            }
        }

        private static List<string> GetAllCallInfoTables()
        {
            List<string> result = new List<string>();
            // In LIKE the underscore matches any single character, so this takes any name starting
            // with OfflineCallInfo followed by at least one more character.
            string strSql = " select * from  sys.tables where name like 'OfflineCallInfo_%'";
            DataTable dtTables = new DataTable();
            string strErrMsg = "";

            if (BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, strSql, ref dtTables, ref strErrMsg))
            {
                result = dtTables.AsEnumerable().Select(row => row["name"].ToString()).ToList();
            }
            else
            {
                clsMain.m_LogMng.AddErrorLog("Error in reading call info tables: " + strErrMsg, 1, 3);
                // Null marks a failed read, unlike an empty list, which means there are no tables.
                // MainTask skips reconciliation on null, so a database error does not stop running
                // workers, whereas an empty list would stop them all.
                result = null;
            }

            return result;
        }

        private static void MainTask()
        {
            while (m_bContinue)
            {
                List<string> listTbls = GetAllCallInfoTables();
                if (listTbls == null)
                {
                    System.Threading.Thread.Sleep(5000);
                    continue;
                }


                for (int iCounter = 0; iCounter < listTbls.Count; iCounter++)
                {
                    // Workers are matched to tables by exact, case-sensitive name.
                    clsEncryptor iEncryptor = m_listEncryptor.FirstOrDefault(d => d.m_strTableName == listTbls[iCounter]);
                    if (iEncryptor == null)
                    {
                        iEncryptor = new clsEncryptor(m_strConnectionString, listTbls[iCounter]);
                        m_listEncryptor.Add(iEncryptor);
                    }
                }

                for (int iCounter = 0; iCounter < m_listEncryptor.Count; iCounter++)
                {
                    string strMatchedtTableNam = listTbls.FirstOrDefault(d => d == m_listEncryptor[iCounter].m_strTableName);
                    if (strMatchedtTableNam == null)
                    {
                        m_listEncryptor[iCounter].StopJob();
                        // StopJob only sets a flag, so the removed worker's thread may still be
                        // finishing its current step.
                        m_listEncryptor.RemoveAt(iCounter);
                        // Steps back because RemoveAt shifts the next worker into this index. With
                        // [A, B, C] and B removed at 1, C moves to 1; the decrement and the loop's
                        // increment bring the index back to 1, so C is checked.
                        iCounter--;
                    }
                }
                System.Threading.Thread.Sleep(5000);
            }
        }

        #region Server_Received_Monitoring_task
        /// <summary>
        /// Answers monitoring commands from connected clients. '?' must match exactly, 'cs?' in any
        /// letter case returns the connection string encrypted with the string cipher, and anything
        /// else gets 'Invalid Command'. Exceptions are logged and not passed on to the logger's
        /// receive event.
        /// </summary>
        private static void m_TcpServer_Rec(BRIREVEL.clsAcceptableClient iclient, string strMsg)
        {

            try
            {
                if (iclient.m_State == BRIREVEL.clsAcceptableClient.eClientState.e_Connected)
                {
                    if (strMsg == "?")
                    {
                        iclient.SendMsg("cs?              : Get ConnectionString");
                    }
                    else if (strMsg.ToLower() == "cs?")
                    {
                        iclient.SendMsg("cs : " + MSIEncryption.clsStringCipher.Encrypt(m_strConnectionString, "<STRING_CIPHER_KEY>"));
                    }
                    else
                    {
                        iclient.SendMsg("Invalid Command");
                    }
                }
            }
            catch (Exception ex)
            {
                clsMain.m_LogMng.AddExceptionLog(ex.Message, 1, 3);
            }
        }
        #endregion
    }
}
