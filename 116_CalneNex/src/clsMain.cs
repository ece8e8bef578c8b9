/*
 * Program entry point: it takes the connection string as its first argument and runs mainJob on a
 * worker thread. mainJob loads archive and backup servers once, polls every second until at least
 * one active recorder server path exists, then starts each recorder. Stop clears the continue flag
 * and stops the recorders under the same lock that guards starting them, so the two cannot
 * interleave.
 */
using System.Collections.Generic;
using MSILog;
using System.Threading;

namespace CalneNex
{
    public class clsMain
    {
        /// <summary>
        /// Shared statics read and replaced by mainJob; the recorder list is reassigned on each
        /// poll.
        /// </summary>
        public static List<clsRecorderServer> m_listRecordServers = new List<clsRecorderServer>();
        public static List<clsBackupServer> m_listBackupServers = new List<clsBackupServer>();
        public static List<clsArchiveServer> m_listArchiveServers = new List<clsArchiveServer>();

        public static clsLog m_Log;
        public static clsDatabase m_Db;

        private Thread m_thMain;
        private bool m_bContinue = true;
        private readonly object m_lock = new object();

        /// <summary>
        /// Needs at least one argument; with none, args[0] throws IndexOutOfRangeException.
        /// </summary>
        static void Main(string[] args)
        {
            new clsMain(args[0]).Start();
        }

        public clsMain(string strConnectionString)
        {
            m_Db = new clsDatabase(strConnectionString);
            // The log is created after m_Db, and clsDatabase methods write to it only when called,
            // not in its constructor.
            m_Log = new clsLog("NorvivexReproccessing", true, 2032);
            m_thMain = new Thread(mainJob);
        }

        public void Start()
        {
            m_thMain.Start();
        }

        public void Stop()
        {
            lock (m_lock)
            {
                m_bContinue = false;
                for (int i = 0; i < m_listRecordServers.Count; i++)
                {
                    m_listRecordServers[i].StopProcess();
                }
            }
        }

        private void mainJob()
        {
            m_listArchiveServers = m_Db.GetArchiveServer();
            m_listBackupServers = m_Db.GetActiveBackupServer();

            // Stop ends this polling at the next check, after at most the current query and
            // one-second sleep.
            while (m_bContinue)
            {
                m_listRecordServers = m_Db.GetActiveRecordServerPaths();

                if (m_listRecordServers.Count > 0)
                {
                    break;
                }
                else
                {
                    Thread.Sleep(1000);
                }
            }

            // Servers are started only if Stop has not run.
            lock (m_lock)
            {
                for (int i = 0; m_bContinue && i < m_listRecordServers.Count; i++)
                {
                    m_listRecordServers[i].StartProcess();
                }
            }
        }
    }
}
