/*
 * Keeps the list of recorder servers and their storage paths, and starts archiving for each active
 * path. The list is first loaded from SQL and then extended at run time from UDP discovery
 * answers. Each answer names a server and a folder; it is checked against the list, validated and
 * inserted into SQL, and added to memory only after a successful insert. A background Manager
 * thread walks the list every few seconds and calls StartArchive on active paths that have not yet
 * been started, and a mutex guards the additions and the start calls.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Data.SqlClient;

namespace ValdaLin
{
    class clsRecorderServerManager
    {
        #region Fields
        /// <summary>
        /// Loop flag for Manager, cleared by the finalizer.
        /// </summary>
        bool m_bContinue;
        private Thread m_thManager;
        private List<clsRecorderServer> m_listRecorderServer = new List<clsRecorderServer>();

        private ZALMERIO.clsClientServerFinder m_udpServerFinder;
        private Mutex m_mutexListRecorderServer = new Mutex();
        #endregion

        public clsRecorderServerManager()
        {
            m_bContinue = true;
            m_listRecorderServer = clsMain.g_SqlMng.ReadAllRecordeServer();
            clsMain.g_LogMng.AddReportLog("Number of existed RecorderServer in SQL : " + m_listRecorderServer.Count.ToString(), 1, 3);

            // The finder both sends and listens. A name request goes out right away, and answers
            // are expected through m_eventFindServerNameAndArgument, which is handled below.
            m_udpServerFinder = new ZALMERIO.clsClientServerFinder(ZALMERIO.clsClientServerFinder.eMode.eBothSenderListener, "THW",
                2002, 2001);
            m_udpServerFinder.SendServerNameRequest();
            m_udpServerFinder.m_eventFindServerNameAndArgument +=
                new ZALMERIO.clsClientServerFinder.delFindServerNameAndArgument(
                M_udpServerFinder_m_eventFindServerNameAndArgument);

            // Manager runs on its own highest-priority thread for the life of this object.
            m_thManager = new Thread(() => Manager());
            m_thManager.Priority = ThreadPriority.Highest;
            m_thManager.Start();
        }

        /// <summary>
        /// Clearing the flag lets Manager leave its loop at its next check, within about a second
        /// of its wait; the finder is then closed.
        /// </summary>
        ~clsRecorderServerManager()
        {
            m_bContinue = false;
            m_udpServerFinder.Close();
        }

        /// <summary>
        /// Matches the server name case-insensitively by upper-casing both sides. On a miss, rs is
        /// replaced with a fresh empty clsRecorderServer and false is returned; an exception, such
        /// as from a null name in the list, also gives false.
        /// </summary>
        public bool IsFoundInRSArray(string strServerName, ref clsRecorderServer rs)
        {
            try
            {
                rs = m_listRecorderServer.FirstOrDefault(d => d.m_strServerName.ToUpper() == strServerName.ToUpper());
                if (rs == null)
                {
                    rs = new clsRecorderServer();
                    return false;
                }
                else
                    return true;
            }
            catch
            { }

            return false;
        }

        /// <summary>
        /// True only when a server with this id exists and already has this path, both compared
        /// case-insensitively; any other outcome, including an exception, gives false.
        /// </summary>
        private bool IsFoundInPathArray(string strServerId, string strPath)
        {
            try
            {
                clsRecorderServer rs = m_listRecorderServer.FirstOrDefault(d => d.m_strId.ToUpper() == strServerId.ToUpper());
                if (rs != null)
                {
                    clsRecorderServerPath rsp = rs.m_listPath.FirstOrDefault(d => d.m_strPath.ToUpper() == strPath.ToUpper());
                    if (rsp != null)
                        return true;
                }
            }
            catch
            { }

            return false;
        }

        /// <summary>
        /// Handles one discovery answer, ignoring a blank server name. On this machine the folder
        /// is used as given; for another machine the drive colon becomes a $ share, so server REC1
        /// with D:\Rec gives \\REC1\D$\Rec.
        /// </summary>
        private void M_udpServerFinder_m_eventFindServerNameAndArgument(string strServerName, string strArgument)
        {
            try
            {
                if (strServerName.Length == 0)
                    return;

                string strRSPath = "";
                if (System.Environment.MachineName.ToUpper() == strServerName.ToUpper())
                {
                    strRSPath = strArgument;
                }
                else
                {
                    strRSPath = "\\\\" + strServerName + "\\" + strArgument.Replace(":", "$");
                }

                // An unknown server is added with a new GUID id and one path, while a known server
                // only gains the path if it is new. Both cases check SQL first and change the
                // in-memory list only after the SQL insert succeeds.
                clsRecorderServer rs = new clsRecorderServer();
                if (!IsFoundInRSArray(strServerName, ref rs))
                {
                    clsMain.g_LogMng.AddReportLog("New Recordserver : " + strServerName);

                    if (clsMain.g_SqlMng.IsValidRecorderServerToInsert(strServerName))
                    {
                        List<clsRecorderServerPath> listPath = new List<clsRecorderServerPath>();
                        string strId = BRADATEC.clsGeneralTools.CreateGuid();

                        // Only a path on this machine is created if missing and marked active. A
                        // remote path is stored inactive, so Manager will not start archiving it
                        // until it becomes active.
                        if (System.Environment.MachineName.ToUpper() == strServerName.ToUpper())
                        {
                            if (!System.IO.Directory.Exists(strRSPath))
                            {
                                System.IO.Directory.CreateDirectory(strRSPath);
                            }

                            listPath.Add(new clsRecorderServerPath(BRADATEC.clsGeneralTools.CreateGuid(), strRSPath, (strServerName + "\\Administrator"), "1", clsRecorderServerPath.eRecordServerType.eNorvivex, false, true, strId, clsRecorderServerPath.enumArchiveState.eNone));
                            rs.Init(strId, 0, strServerName, listPath);
                        }
                        else
                        {
                            listPath.Add(new clsRecorderServerPath(BRADATEC.clsGeneralTools.CreateGuid(), strRSPath, (strServerName + "\\Administrator"), "1", clsRecorderServerPath.eRecordServerType.eNorvivex, false, false, strId, clsRecorderServerPath.enumArchiveState.eNone));
                            rs.Init(strId, 0, strServerName, listPath);
                        }

                        // InsertIntoRecorderServer takes rs by ref, so the object added to the
                        // list is whatever it holds after the insert.
                        if (clsMain.g_SqlMng.InsertIntoRecorderServer(ref rs))
                        {
                            m_mutexListRecorderServer.WaitOne();
                            m_listRecorderServer.Add(rs);
                            m_mutexListRecorderServer.ReleaseMutex();
                        }
                    }
                }
                else
                {
                    clsMain.g_LogMng.AddReportLog("Repeted Recordserver : " + strServerName, 2, 3);

                    if (!IsFoundInPathArray(rs.m_strId, strRSPath))
                    {
                        clsMain.g_LogMng.AddReportLog("New Recordserver path : " + strRSPath);
                        if (clsMain.g_SqlMng.IsValidRecordServerPathToInsert(rs.m_strId, strRSPath))
                        {
                            clsRecorderServerPath rsp;
                            if (System.Environment.MachineName.ToUpper() == strServerName.ToUpper())
                            {
                                rsp = new clsRecorderServerPath(BRADATEC.clsGeneralTools.CreateGuid(), strRSPath, (strServerName + "\\Administrator"), "1", clsRecorderServerPath.eRecordServerType.eNorvivex, false, true, rs.m_strId, clsRecorderServerPath.enumArchiveState.eNone);
                            }
                            else
                            {
                                rsp = new clsRecorderServerPath(BRADATEC.clsGeneralTools.CreateGuid(), strRSPath, (strServerName + "\\Administrator"), "1", clsRecorderServerPath.eRecordServerType.eNorvivex, false, false, rs.m_strId, clsRecorderServerPath.enumArchiveState.eNone);
                            }

                            clsMain.g_LogMng.AddReportLog("New rs path.");
                            if (clsMain.g_SqlMng.InsertIntoRecorderServerPath(rsp))
                            {
                                m_mutexListRecorderServer.WaitOne();
                                rs.m_listPath.Add(rsp);
                                m_mutexListRecorderServer.ReleaseMutex();
                            }
                        }
                    }
                    else
                    {
                        clsMain.g_LogMng.AddReportLog("Repeted Recordserver path : " + strRSPath, 2, 3);
                    }
                }
                // The handler then blocks for five seconds before returning, on whatever thread
                // raised the event.
                Thread.Sleep(5000);
            }
            catch (Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog(ex.Message);
            }
        }

        /// <summary>
        /// Stops every started path and replaces the list with a fresh read from SQL. StopArchive
        /// only signals the archive threads, so they may still be finishing while the new entries
        /// load. Manager later starts the new list's active paths whose state is eNone.
        /// </summary>
        public void RereadRecorderServerFromSql()
        {
            try
            {
                //Set all archive stop 
                for (int i = 0; i < m_listRecorderServer.Count; ++i)
                {
                    for (int j = 0; j < m_listRecorderServer[i].m_listPath.Count; ++j)
                    {
                        if (m_listRecorderServer[i].m_listPath[j].m_eArchiveState == clsRecorderServerPath.enumArchiveState.eStarted)
                        {
                            m_listRecorderServer[i].m_listPath[j].StopArchive();
                        }
                    }
                }
                m_listRecorderServer.Clear();
                m_listRecorderServer = clsMain.g_SqlMng.ReadAllRecordeServer();
            }
            catch (Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog(ex.Message);
            }
        }

        /// <summary>
        /// Each pass starts archiving on every active path still in state eNone; started or stopped
        /// paths are skipped, so each path is started only once. A path whose license check failed
        /// stays eNone and is tried again on the next pass. Exceptions are logged and the loop
        /// continues.
        /// </summary>
        void Manager()
        {
            clsMain.g_LogMng.AddReportLog("Start RecordServer Manager");
            while (m_bContinue)
            {
                try
                {
                    for (int i = 0; i < m_listRecorderServer.Count; ++i)
                    {
                        for (int j = 0; j < m_listRecorderServer[i].m_listPath.Count; ++j)
                        {
                            if (m_listRecorderServer[i].m_listPath[j].m_bActive)
                            {
                                if (m_listRecorderServer[i].m_listPath[j].m_eArchiveState == clsRecorderServerPath.enumArchiveState.eNone)
                                {
                                    m_mutexListRecorderServer.WaitOne();
                                    m_listRecorderServer[i].m_listPath[j].StartArchive(m_listRecorderServer[i].m_iId, m_listRecorderServer[i].m_strServerName);
                                    m_mutexListRecorderServer.ReleaseMutex();
                                }
                            }
                        }
                        // A 100 ms pause after each server spreads the start calls out over time.
                        Thread.Sleep(100);
                    }

                    //بین هر دو چک کردن 5 ثانیه تاخیر قرار می‌دهیم
                    for (int j = 0; j < (5) && m_bContinue; ++j)
                    {
                        // The five-second wait is split into one-second sleeps so that clearing
                        // m_bContinue ends the loop within about a second.
                        Thread.Sleep(1000);
                    }
                }
                catch (Exception ex)
                {
                    clsMain.g_LogMng.AddExceptionLog(ex.Message);
                }
            }
        }
    }
}
