/*
 * Keeps one clsProcess running for each database table whose name matches 'OfflineCallInfo_%',
 * using the connection string passed as the first argument. Main sets up logging and a TCP command
 * handler, then starts MainTask on its own thread. MainTask polls the table list every five
 * seconds, starts a clsProcess for each new table, and stops and drops the processes whose table
 * has gone. The TCP handler answers help and connection-string queries from clients in the ready
 * state.
 */
using MSILog;
using BRADATEC;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Threading;

namespace Telsa4OfflineProcess
{
    class clsMain
    {
        #region public Members
        public static MSILog.clsLog m_LogMng;
        #endregion

        #region private Members
        private static string m_strConnectionString;
        /// <summary>
        /// Holds the running processes, one per table name; MainTask adds to and removes from this
        /// list.
        /// </summary>
        public static List<clsProcess> m_listProcess = new List<clsProcess>();
        private static bool m_bContinue = true;
        private static LanriLio.CProjectPresentation m_ProjectPresentation = new LanriLio.CProjectPresentation();
        #endregion

        static void Main(string[] args)
        {
            m_LogMng = new clsLog("Telsa4OfflineProcess", true, 2025);
            m_LogMng.m_eventTcpReceived += new clsLog.TcpReceivedHandler(m_TcpServer_Rec);
            // Without a connection string argument, the error is logged and no worker thread
            // starts.
            if (args.Length > 0)
            {
                m_strConnectionString = args[0];
                m_ProjectPresentation.ProjectStatus(m_LogMng, LanriLio.CProjectPresentation.eProjects.Telsa4OfflineProcess, LanriLio.CProjectPresentation.eProjectStatus.GracefullyStarted);
                Thread SubmitTask = new Thread(MainTask);
                SubmitTask.Start();
            }
            else
            {
                m_LogMng.AddErrorLog("Error in calling the program, arguments is not correct");
            }
        }


       
        private static List<string> GetAllCallInfoTables()
        {
            List<string> listTable = new List<string>();
            // In SQL LIKE the underscore matches any single character, so a name such as
            // OfflineCallInfoX1 also matches.
            string strQuery = " select * from  sys.tables where name like 'OfflineCallInfo_%'";
            DataTable table = new DataTable();
            string strLog = "";
            // When the query fails, the empty list is returned, so MainTask sees no tables and
            // stops every running process.
            if (clsGeneralTools.FillDataTable(m_strConnectionString, strQuery, ref table, ref strLog))
            {
                m_LogMng.AddReportLog(strQuery + ", Count: " + table.Rows.Count.ToString() + ", log: " + strLog);
                listTable = (from row in table.AsEnumerable() select row["name"].ToString()).ToList();
            }
            return listTable;
        }

        private static void MainTask()
        {
            while (m_bContinue)
            {
                try
                {
                    List<string> listTbls = GetAllCallInfoTables();
                    m_LogMng.AddReportLog("There are " + listTbls.Count + " CallInfo table to process");
                    for (int i = 0; i < listTbls.Count; i++)
                    {
                        clsProcess oProcess = m_listProcess.FirstOrDefault(d => d.m_strTableName == listTbls[i]);
                        if (oProcess == null)
                        {
                            oProcess = new Telsa4OfflineProcess.clsProcess(m_strConnectionString, listTbls[i]);
                            m_listProcess.Add(oProcess);
                            m_LogMng.AddReportLog("start process on " + listTbls[i] + " table");
                        }
                    }

                    for (int i = 0; i < m_listProcess.Count; i++)
                    {
                        // Processes whose table no longer appears in the list are stopped and
                        // removed. The i-- step stops the loop from skipping the element that
                        // shifts into the freed slot.
                        string oProcess = listTbls.FirstOrDefault(d => d == m_listProcess[i].m_strTableName);
                        if (oProcess == null)
                        {
                            m_listProcess[i].StopJob();
                            m_LogMng.AddReportLog("Stop process on " + m_listProcess[i].m_strTableName + " table");
                            m_listProcess.RemoveAt(i);
                            i--;
                        }
                    }
                    Thread.Sleep(5000);
                }
                catch (Exception ex)
                {
                    // An exception skips the five-second sleep, so the next pass starts at once.
                    m_LogMng.AddExceptionLog(ex.Message);
                }
            }
        }

        /// <summary>
        /// Only clients in the Ready state get a reply. "?" must match exactly, while "cs?" is
        /// compared without regard to case and returns the connection string encrypted through
        /// MSIEncryption.
        /// </summary>
        private static void m_TcpServer_Rec(BRIREVEL.clsAcceptableClient c, string strMsg)
        {
            try
            {
                if (c.m_State == BRIREVEL.clsAcceptableClient.eClientState.Ready)
                {
                    if (strMsg == "?")
                    {
                        string strmsg = "";
                        strmsg += "cs?              : Get ConnectionString";
                        c.SendMsg(strmsg);
                    }
                    else if (strMsg.ToLower() == "cs?")
                    {
                        c.SendMsg("cs : " + MSIEncryption.clsStringCipher.Encrypt(m_strConnectionString, "ENCRYPTION_KEY_PLACEHOLDER"));
                    }
                    else
                    {
                        c.SendMsg("Invalid Command");
                    }
                }
            }
            catch (Exception ex)
            {
                m_LogMng.AddExceptionLog(ex.Message);
            }
        }

    }
}
