/*
 * Entry point: Main hands the first command-line argument to OnStart as the connection string.
 * OnStart creates the logger and the clsSql helper, then starts a supervisor thread. Every five
 * seconds MainTask lists tables named like OfflineCallInfo_ and CallCenterMessage_. It starts one
 * clsCallInfo or clsCallCenter worker per new table and stops workers whose table is gone. All
 * workers share the static connection string, logger and clsSql. The logger also answers TCP
 * commands through m_TcpServer_Rec.
 */
using System;
using System.Data;
using System.Linq;
using System.Collections.Generic;

namespace BelteLix
{
    internal class clsMain
    {
        /// <summary>
        /// Controls the MainTask loop; OnStop clears it.
        /// </summary>
        private static bool m_bContinue = true;
        /// <summary>
        /// Read by every worker's lookups; set in OnStart before the supervisor thread starts.
        /// </summary>
        public static string m_strConnectionString;
        /// <summary>
        /// Used only from the MainTask thread, with one entry per table name.
        /// </summary>
        private static List<clsCallCenter> m_listCallCenter = new List<clsCallCenter>();
        private static List<clsCallInfo> m_listCallInfo = new List<clsCallInfo>();
        public static MSILog.clsLog m_LogMng;
        private static LanriLio.CProjectPresentation m_ProjectPresentation = new LanriLio.CProjectPresentation();
        public static clsSql m_SqlMng;

        private static void Main(string[] args)
        {
            // An argument is required: without one, args[0] throws before anything starts. The
            // other three OnStart parameters are not used inside it.
            OnStart(args[0], 0, "", 0);
        }
        private static void OnStart(string strConnectionString, int iUID, string strPass, int iParam4)
        {
            m_bContinue = true;
            m_LogMng = new MSILog.clsLog("BelteLix", true, 2026);
            // Attached before anything else runs, so TCP commands are answered from startup.
            m_LogMng.m_eventTcpReceived += new MSILog.clsLog.TcpReceivedHandler(m_TcpServer_Rec);

            m_strConnectionString = strConnectionString;
            // The connection string is logged only after GetSafeConnectionString has masked it.
            m_LogMng.AddReportLog("Connection String : " + GetSafeConnectionString(m_strConnectionString), MSILog.clsLog.eLogLevel.low, MSILog.clsLog.eLogGroups.Parser);

            m_SqlMng = new clsSql(strConnectionString);
            m_ProjectPresentation.ProjectStatus(m_LogMng, LanriLio.CProjectPresentation.eProjects.OfflinePhoneBook, LanriLio.CProjectPresentation.eProjectStatus.Start);

            System.Threading.Thread T = new System.Threading.Thread(new System.Threading.ThreadStart(MainTask));
            T.Start();
        }

        /// <summary>
        /// Replaces a non-empty password with five asterisks. Text that SqlConnectionStringBuilder
        /// cannot parse yields only asterisks, so the raw string never reaches the log.
        /// </summary>
        private static string GetSafeConnectionString(string strConnectionString)
        {
            try
            {
                System.Data.SqlClient.SqlConnectionStringBuilder builder = new System.Data.SqlClient.SqlConnectionStringBuilder(strConnectionString);
                if (builder.Password.Length > 0)
                    builder.Password = "*****";
                return builder.ConnectionString;
            }
            catch
            {
                return "*****";
            }
        }

        #region CallInfo

        private static List<string> GetAllCallInfoTables()
        {
            List<string> CallInfoTables = new List<string>();
            // In LIKE, _ matches any single character, so any name that starts with
            // OfflineCallInfo and has at least one more character matches.
            string strCommand = " select * from  sys.tables where name like 'OfflineCallInfo_%'";
            System.Data.DataTable dt = new System.Data.DataTable();
            string strErrMsg = "";
            // If the query fails, the list stays empty, and MainTask then stops every running
            // call-info worker.
            if (BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, strCommand, ref dt, ref strErrMsg) == true)
            {
                CallInfoTables = dt.AsEnumerable().Select(row => row["name"].ToString()).ToList();
            }
            return CallInfoTables;
        }

        private static List<string> GetAllCallCenterTables()
        {
            List<string> CallCenterTables = new List<string>();
            string strCommand = " select * from  sys.tables where name like 'CallCenterMessage_%'";
            System.Data.DataTable dt = new System.Data.DataTable();
            string strErrMsg = "";
            if (BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, strCommand, ref dt, ref strErrMsg) == true)
            {
                CallCenterTables = dt.AsEnumerable().Select(row => row["name"].ToString()).ToList();
            }
            return CallCenterTables;
        }

        private static void MainTask()
        {
            while (m_bContinue)
            {
                // ===> Offline Call Info
                var CallInfoTables = GetAllCallInfoTables();
                for (int i = 0; i < CallInfoTables.Count; i++)
                {
                    // Workers are keyed by exact table name, so a table that already has a worker
                    // is not started twice.
                    clsCallInfo newDiagram = m_listCallInfo.FirstOrDefault(d => d.m_strTableName == CallInfoTables[i]);
                    if (newDiagram == null)
                    {
                        newDiagram = new clsCallInfo(CallInfoTables[i]);
                        m_listCallInfo.Add(newDiagram);
                    }
                }

                // At the end of this loop, all old diagrams in the memory that have been deleted from SQL,
                // will be deleted from memory
                for (int i = 0; i < m_listCallInfo.Count; i++)
                {
                    // The table names are never null, so a null result means this worker's table
                    // is no longer listed.
                    var CallInfoTable = CallInfoTables.FirstOrDefault(d => d == m_listCallInfo[i].m_strTableName);
                    if (CallInfoTable == null)
                    {
                        m_listCallInfo[i].Stop();
                        m_listCallInfo.RemoveAt(i);
                        // This step back keeps the next element from being skipped. Example: with
                        // [A,B,C], removing B at i=1 moves C to index 1, and i-- followed by i++
                        // checks index 1 again.
                        i--;
                    }
                }
                // <=== Offline Call Info

                // ===> CallCenter
                var CallCenterTables = GetAllCallCenterTables();
                for (int i = 0; i < CallCenterTables.Count; i++)
                {
                    clsCallCenter newDiagram = m_listCallCenter.FirstOrDefault(d => d.m_strTableName == CallCenterTables[i]);
                    if (newDiagram == null)
                    {
                        newDiagram = new clsCallCenter(CallCenterTables[i]);
                        m_listCallCenter.Add(newDiagram);
                    }
                }

                // At the end of this loop, all old diagrams in the memory that have been deleted from SQL,
                // will be deleted from memory
                for (int i = 0; i < m_listCallCenter.Count; i++)
                {
                    // A null result means the table is gone, so its worker is stopped and dropped.
                    var CallCenterTable = CallCenterTables.FirstOrDefault(d => d == m_listCallCenter[i].m_strTableName);
                    if (CallCenterTable == null)
                    {
                        m_listCallCenter[i].Stop();
                        m_listCallCenter.RemoveAt(i);
                        i--;
                    }
                }
                // <=== CallCenter

                System.Threading.Thread.Sleep(5 * 1000);
            }
        }

        /// <summary>
        /// Clears the supervisor flag and closes the logger, swallowing any exception from Close.
        /// It does not call Stop on the workers.
        /// </summary>
        public void OnStop()
        {
            try
            {
                m_bContinue = false;
                m_LogMng.Close();
            }
            catch
            {
            }
        }
        #endregion



        /// <summary>
        /// Handles a text command from a logger TCP client; clients not in the Approved state get
        /// no reply.
        /// </summary>
        private static void m_TcpServer_Rec(BRIREVEL.clsAcceptableClient c, string strMsg)
        {
            try
            {
                if (c.m_State != BRIREVEL.clsAcceptableClient.eClientState.Approved) return;
                // "?" lists the commands, "cs?" returns the connection string encrypted with
                // MSIEncryption.clsStringCipher, and anything else gets "Invalid Command".
                if (strMsg == "?")
                {
                    c.SendMsg("cs?              : Get ConnectionString");
                }
                else if (strMsg == "cs?")
                {
                    c.SendMsg("cs : " + MSIEncryption.clsStringCipher.Encrypt(m_strConnectionString, "ENCRYPTION_KEY_PLACEHOLDER"));
                }
                else
                    c.SendMsg("Invalid Command");
            }
            catch (Exception ex)
            {
                m_LogMng.AddExceptionLog(ex.Message, MSILog.clsLog.eLogLevel.low, MSILog.clsLog.eLogGroups.Parser);
            }
        }
    }
}
