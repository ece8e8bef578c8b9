/*
 * Hosts a controller behind a form. Pressing start launches a worker thread that walks a state
 * machine: it finds a working SQL Server connection string, does database housekeeping, checks the
 * licence, and then launches the executables listed in the database as clsProcess entries. On
 * reaching the final state the worker also starts an hourly backup thread and a 30-second watchdog
 * that restarts stopped projects while the licence flag holds. TCP commands routed through the log
 * object and UDP discovery requests read the connection string and project list that these threads
 * fill. The worker, backup and watchdog loops poll m_bContinue, which the stop button clears.
 */
#region using ...
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using DraleDor;
using System.Data.SqlClient;
using System.Security.Principal;
using System.ServiceProcess;
using System.Reflection;
using System.IO;
using Microsoft.Win32;
using ZALMERIO;
using System.Net.Sockets;
using BRIREVEL;
using PELRAVELLog;
#endregion

#region namespace...

namespace TelsaServer
{
    public partial class FrmMain : Form
    {
        #region Declarit

        /// <summary>
        /// Created in the database-task state from the connection string found earlier, and used in
        /// the start-project state to read each project row. It stays null until the worker has
        /// passed the database-task state.
        /// </summary>
        private clsTelsaFramWork m_DB;
        /// <summary>
        /// Created on each start click and closed on stop. Besides logging, it raises the TCP
        /// received event that drives the command handler, so commands are answered only while a
        /// log object exists.
        /// </summary>
        private clsLog m_LogFile;
        private System.Threading.Thread m_thWork;
        /// <summary>
        /// Created unstarted on each start click, like m_thCheckProject below. DoWork starts both
        /// the first time it reaches the finish state, and the Unstarted check there keeps either
        /// from being started twice.
        /// </summary>
        private System.Threading.Thread m_thBackup;
        private System.Threading.Thread m_thCheckProject;
        /// <summary>
        /// The receiver raises m_udpReceiver_Rec for each datagram; the sender carries the
        /// discovery reply.
        /// </summary>
        private clsUDPReceiver m_udpReceiver;
        private clsUDPSender m_udpSender;

        /// <summary>
        /// Polled by the loops in DoWork, DoBackup, CheckProject, CreateElriRixDatabase and
        /// ImportDataOFElriRixDatabase. Their sleeps run in short steps, so clearing the flag ends
        /// them within about a second. It is set true again on each start click.
        /// </summary>
        private bool m_bContinue = true;

        /// <summary>
        /// Current state of DoWork's state machine. It is reset to eStart on each start click, so a
        /// new start runs the full sequence again.
        /// </summary>
        private eServiceStatus m_eServiceStatus = eServiceStatus.eStart;

        /// <summary>
        /// Set by the worker once a saved connection string connects, and possibly replaced by the
        /// SQL-user string in DoElriRixDBWork. The TCP and UDP handlers, the backup thread and the
        /// database helpers all read it.
        /// </summary>
        private string m_strElriRixConnectionString = "";

        /// <summary>
        /// Licence flag written by DoWork after each licence check and read by CheckProject. The
        /// watchdog revives stopped projects only while this flag is true, so projects stopped
        /// after a failed check stay stopped until the licence passes again.
        /// </summary>
        private bool m_bHasLisecne = false;

        /// <summary>
        /// Projects launched by ExecuteProcess. The list is cleared and refilled in the
        /// start-project state, and the stop button, the TCP handler and CheckProject each walk it
        /// on their own threads. Clearing it drops the clsProcess entries without stopping them.
        /// </summary>
        List<clsProcess> m_qProjects = new List<clsProcess>();

        /// <summary>
        /// States in the order DoWork moves through them. eCheckLicsence repeats itself while no
        /// licence is found, and eFinish returns to eCheckLicsence when the licence is lost.
        /// </summary>
        private enum eServiceStatus
        {
            eStart = 0,
            eGetConnectionString = 1,
            eDodatabaseTask = 2,
            eCheckLicsence = 3,
            eStartProject = 4,
            eFinish = 5
        }

        /// <summary>
        /// Database generation reported by GetVesion; the numeric values match the version numbers
        /// used in the log messages.
        /// </summary>
        private enum eVersion
        {
            e_None = 0,
            e_6 = 6,
            e_7 = 7
        }

        #endregion

        #region Constructor and Class Functions

        public FrmMain()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Resets the state machine and the stop flag, creates a new log, and starts only the
        /// worker thread; DoWork starts the other two threads later. The UDP receiver is started
        /// after the worker, so a discovery request can arrive before the worker has found a
        /// connection string.
        /// </summary>
        private void btnStart_Click(object sender, EventArgs e)
        {
            m_eServiceStatus  = eServiceStatus.eStart;
            m_bContinue = true;

            // A new log on each click replaces the one the stop button closed, and the TCP handler
            // must be attached to this instance to receive commands.
            this.m_LogFile = new clsLog("TelsaServer", true, 2000);
       
            m_LogFile.m_eventTcpReceived += new clsLog.TcpReceivedHandler(m_TcpServer_Rec);
            m_LogFile.AddReportLog("Starting ...", 1, 3);
            // All three threads are new objects on every click, because a Thread that has already
            // run cannot be started again.
            this.m_thWork = new System.Threading.Thread(DoWork);
            this.m_thBackup = new System.Threading.Thread(DoBackup); 
            this.m_thCheckProject = new System.Threading.Thread(CheckProject); 

            m_LogFile.AddReportLog("The main Thread is starting ...", 1, 3);
            m_thWork.Start();
            m_udpReceiver = new clsUDPReceiver(2050);
            m_udpReceiver.m_eventReceived += new clsUDPReceiver.RecHandler(m_udpReceiver_Rec);
            m_udpReceiver.Start();
            m_udpSender = new clsUDPSender(2000);
        }

        /// <summary>
        /// Clearing m_bContinue first lets the backup and watchdog loops finish on their own within
        /// about a second. The worker is aborted instead: its GetConnectionString retry loop does
        /// not poll the flag, so without the abort it would keep retrying.
        /// </summary>
        private void btnStop_Click(object sender, EventArgs e)
        {
            m_bContinue = false;
            try
            {
                m_udpReceiver.Stop();

                // Each Stop is wrapped on its own, so a project that throws does not keep the
                // remaining projects from being stopped.
                for (int i = 0; i < m_qProjects.Count; i++)
                {
                    try
                    {
                        m_qProjects[i].Stop();
                    }
                    catch
                    {
                    }
                }
            }
            catch (Exception ex)
            {
                m_LogFile.AddExceptionLog(ex.Message, 1, 3);
            }
            // The log is closed last, after the abort, so messages from the stop sequence are
            // still written. The backup and watchdog threads are not waited for.
            m_thWork.Abort();
            m_LogFile.Close();
        }

        #endregion

        #region Receive and Send Functions

        /// <summary>
        /// Answers text commands from a client in command mode; clients in any other state get no
        /// reply. The '?' queries must match the whole message, ignoring case, while Start:, Stop:
        /// and Restart: are found anywhere in it. Every reply is also logged with a 'TCP Sent'
        /// prefix.
        /// </summary>
        private void m_TcpServer_Rec ( clsAcceptableClient c, string strMsg)
        {
            m_LogFile.AddReportLog("TCP Received : " + strMsg, 1, 3);


            if (c.m_State == clsAcceptableClient.eClientState.eCommandMode)
            {
                if (strMsg.ToLower() == "?")
                {
                    c.SendMsg("ConnectionString?     -> Get ConnectionString");
                    c.SendMsg("ProjectList?          -> Get List of active projects");
                    c.SendMsg("MachineCode?          -> Get Machine Code");
                    c.SendMsg("Restart:ProjectName!  -> Restart The ProjectName");
                    c.SendMsg("Start:ProjectName!    -> Start The ProjectName");
                    c.SendMsg("Stop:ProjectName!     -> Stop The ProjectName");

                    m_LogFile.AddReportLog("TCP Sent : ConnectionString?     -> Get ConnectionString", 0, 3);
                    m_LogFile.AddReportLog("TCP Sent : ProjectList?          -> Get List of active projects", 0, 3);
                    m_LogFile.AddReportLog("TCP Sent : MachineCode?          -> Get Machine Code", 0, 3);
                    m_LogFile.AddReportLog("TCP Sent : Restart:ProjectName!  -> Restart The ProjectName", 0, 3);
                    m_LogFile.AddReportLog("TCP Sent : Start:ProjectName!    -> Start The ProjectName", 0, 3);
                    m_LogFile.AddReportLog("TCP Sent : Stop:ProjectName!     -> Stop The ProjectName", 0, 3);
                }
                else if (strMsg.ToLower() == "connectionstring?")
                {
                    // Sends the connection string encrypted with clsStringCipher, under the same
                    // key the UDP discovery reply uses.
                    c.SendMsg("ConnectionString : " + PELRAVELEncryption.clsStringCipher.Encrypt(this.m_strElriRixConnectionString, "ENCRYPTION_KEY_PLACEHOLDER"));
                    m_LogFile.AddReportLog("TCP Sent : ConnectionString : " + PELRAVELEncryption.clsStringCipher.Encrypt(this.m_strElriRixConnectionString, "ENCRYPTION_KEY_PLACEHOLDER"), 0, 3);
                }
                else if (strMsg.ToLower() == "projectlist?")
                {
                    // Sends a count line and then one indexed line per project. With two projects
                    // this gives 'ProjectList : 2 project', then '     0 : name' and '     1 :
                    // name'; with none, only the count line is sent.
                    c.SendMsg("ProjectList : " + m_qProjects.Count.ToString() + " project");
                    m_LogFile.AddReportLog("TCP Sent : ProjectList : " + m_qProjects.Count.ToString() + " project", 0, 3);

                    for (int i = 0; i < m_qProjects.Count; i++)
                    {
                        c.SendMsg("     " + i.ToString() + " : " + m_qProjects[i].GetName());
                        m_LogFile.AddReportLog("TCP Sent :      " + i.ToString() + " : " + m_qProjects[i].GetName(), 0, 3);
                    }
                }
                else if (strMsg.ToLower() == "machinecode?")
                {
                    // GeneratedCode is called twice, once for the reply and once for the log line.
                    c.SendMsg(MachineCodeGenerator.CodeGenerator.GeneratedCode());
                    m_LogFile.AddReportLog("TCP Sent : " + MachineCodeGenerator.CodeGenerator.GeneratedCode(), 0, 3);
                }
                else if (strMsg.ToLower().Contains("start:")
                    && !strMsg.ToLower().Contains("restart:"))
                {
                    bool found = false;
                    // The name is the message lowercased, with every 'start:' and every '!'
                    // removed, then trimmed: 'Start:Worker!' gives 'worker'. Matching is by
                    // substring, so every project whose name contains it is started. 'Start:!'
                    // yields an empty name, which matches every project.
                    string strProjectName = strMsg.ToLower().Replace("start:", "").Replace("!", "").Trim();
                    for (int i = 0; i < m_qProjects.Count; i++)
                    {
                        if (m_qProjects[i].GetName().ToLower().Contains(strProjectName.ToLower()))
                        {
                            found = true;
                            m_qProjects[i].Start();
                        }
                    }
                    if (!found)
                    {
                        c.SendMsg("Your project name is not in my list.");
                        m_LogFile.AddReportLog("TCP Sent : Your project name is not in my list.", 0, 3);
                    }
                }
                else if (strMsg.ToLower().Contains("stop:"))
                {
                    bool found = false;
                    // Same parsing and substring matching as Start: every project whose lowercased
                    // name contains the given text is stopped, and an empty name stops them all.
                    string strProjectName = strMsg.ToLower().Replace("stop:", "").Replace("!", "").Trim();
                    for (int i = 0; i < m_qProjects.Count; i++)
                    {
                        if (m_qProjects[i].GetName().ToLower().Contains(strProjectName.ToLower()))
                        {
                            found = true;
                            m_qProjects[i].Stop();
                        }
                    }
                    if (!found)
                    {
                        c.SendMsg("Your project name is not in my list.");
                        m_LogFile.AddReportLog("TCP Sent : Your project name is not in my list.", 0, 3);
                    }
                }
                else if (strMsg.ToLower().Contains("restart:"))
                {
                    bool found = false;
                    // Same parsing as Start and Stop. Restart is called on every project whose
                    // name contains the text, and the not-found reply is sent only when none
                    // matched.
                    string strProjectName = strMsg.ToLower().Replace("restart:", "").Replace("!", "").Trim();
                    for (int i = 0; i < m_qProjects.Count; i++)
                    {
                        if (m_qProjects[i].GetName().ToLower().Contains(strProjectName.ToLower()))
                        {
                            found = true;
                            m_qProjects[i].Restart();
                        }
                    }
                    if (!found)
                    {
                        c.SendMsg("Your project name is not in my list.");
                        m_LogFile.AddReportLog("TCP Sent : Your project name is not in my list.", 0, 3);
                    }
                }
                else
                {
                    c.SendMsg("Invalid Command");
                    m_LogFile.AddReportLog("TCP Sent : Invalid Command", 0, 3);
                }
            }
        }

        /// <summary>
        /// Answers a discovery datagram whose text equals 'GetTelsaServer!' exactly; case matters
        /// here, unlike the TCP commands, and other datagrams are ignored. The reply joins the
        /// machine name, a stored machine code and the encrypted connection string with '***', as
        /// in 'TelsaServer:HOST***code***cipher'.
        /// </summary>
        private void m_udpReceiver_Rec(string strRec)
        {
            if (strRec == "GetTelsaServer!")
            {
                // The machine code is read from the general-setting store through the current
                // connection string, so the reply depends on the worker having found one.
                clsGeneralSetting gs = new clsGeneralSetting(m_strElriRixConnectionString);
                string strMachineCode = gs.GetStrValue_WithoutEncription("cde031ae-73eb-4968-932b-df12a345266a", 1);

                m_udpSender.Send("TelsaServer:" + System.Environment.MachineName + "***" + strMachineCode + "***" + PELRAVELEncryption.clsStringCipher.Encrypt(this.m_strElriRixConnectionString, "ENCRYPTION_KEY_PLACEHOLDER"));
            }
        }

        #endregion

        #region Backup Database Functions
        /// <summary>
        /// Trims a backup folder to a single file: the file with the latest LastWriteTime is kept
        /// and every other file is deleted. A missing or empty folder is left alone. Any exception,
        /// such as a locked file, is logged and ends the pass, leaving the remaining files in
        /// place.
        /// </summary>
        private void ManageBackupFile(string strDirectory)
        {
            try
            {
                if (Directory.Exists(strDirectory))
                {
                    DirectoryInfo dir = new DirectoryInfo(strDirectory);
                    int iBackupFileNumber = Directory.GetFiles(strDirectory).Length;
                    m_LogFile.AddReportLog(strDirectory + " has " + iBackupFileNumber.ToString(), 1, 3);
                    if (iBackupFileNumber > 0)
                    {
                        // A tie on LastWriteTime keeps whichever file the ordering puts first.
                        // Files are compared by Name, which is unique inside one folder.
                        FileInfo newest = dir.GetFiles().OrderByDescending(f => f.LastWriteTime).First();

                        foreach (FileInfo f in dir.GetFiles())
                        {
                            if (f.Name != newest.Name)
                                File.Delete(f.FullName);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                m_LogFile.AddExceptionLog(ex.Message, 1, 3);
            }
        }

        /// <summary>
        /// Builds the folder for the month before the current one, rolling January back to December
        /// of the previous year. Month 1 of year Y gives 'Y-1\12\', and month 7 gives 'Y\06\'. The
        /// result ends with a backslash and expects strMainDirectory to end with one.
        /// </summary>
        private string GetBackupDirectoryOfLastMonth(string strMainDirectory)
        {
            int iMonth = DateTime.Now.Month;
            int iYear = DateTime.Now.Year;
            if (iMonth == 1)
            {
                iMonth = 12;
                iYear--;
            }
            else
            {
                iMonth--;
            }
            return strMainDirectory + iYear.ToString("0000") + "\\" + iMonth.ToString("00") + "\\";
        }

        #endregion

        #region Threads

        /// <summary>
        /// Each hour, writes a backup named by day and hour into Backup\yyyy\MM\ under the database
        /// folder. A backup is made only when that hour's file is missing, so restarting within the
        /// same hour does not repeat it. Before backing up, it trims the current and previous
        /// month's folders to their newest file. After a backup, the current month therefore holds
        /// at most that older file plus the new one.
        /// </summary>
        private void DoBackup()
        {
            while (m_bContinue)
            {
                try
                {
                    // GetDatabaseDirectory also creates the TelsaDB folder when it is missing.
                    string strMainDirectory = GetDatabaseDirectory() + "Backup\\";

                    m_LogFile.AddReportLog("Main Dir for Backup : " + strMainDirectory, 1, 3);

                    try
                    {
                        string strCurrentdir = strMainDirectory + DateTime.Now.Year.ToString("0000") + "\\" + DateTime.Now.Month.ToString("00") + "\\";
                        if (!Directory.Exists(strCurrentdir))
                        {
                            Directory.CreateDirectory(strCurrentdir);
                            m_LogFile.AddReportLog("Create the Backup Dir : " + strCurrentdir, 1, 3);
                        }

                        // Day and hour, two digits each: day 5 at hour 9 gives '05_09', so the
                        // file is '05_09.bak' in that month's folder.
                        string strFileName = DateTime.Now.Day.ToString("00") + "_" + DateTime.Now.Hour.ToString("00");

                        if (!File.Exists(strCurrentdir + strFileName + ".bak"))
                        {
                            m_LogFile.AddReportLog("Current Dir for Backup : " + strCurrentdir, 1, 3);
                            m_LogFile.AddReportLog("The file is not existed, " + strCurrentdir + strFileName + ".bak", 1, 3);

                            // Pruning runs before the new file is written, so the newest earlier
                            // backup survives alongside the new one.
                            ManageBackupFile(strCurrentdir);
                            ManageBackupFile(GetBackupDirectoryOfLastMonth(strMainDirectory));

                            string strScript = BRADATEC.clsGenerateScript.GenerateBackupDatabaseScript("ElriRix", strCurrentdir, strFileName);

                            m_LogFile.AddReportLog("Backup script : " + strScript.Replace(Environment.NewLine, "   "), 1, 3);

                            string strError = "";
                            if (BRADATEC.clsGeneralTools.ExecuteCommand(this.m_strElriRixConnectionString, strScript, ref strError, ""))
                            {
                                m_LogFile.AddReportLog("Backup database : " + strFileName, 1, 3);
                            }
                            else
                            {
                                m_LogFile.AddExceptionLog("Backup database : " + strFileName + ", " + strError, 1, 3);
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        m_LogFile.AddExceptionLog(ex.Message, 1, 3);
                    }
                }
                catch (Exception ex)
                {
                    m_LogFile.AddExceptionLog(ex.Message, 1, 3);
                }

                // Sleeps an hour in one-second steps, so a cleared m_bContinue ends the thread
                // within about a second instead of after the full hour.
                for (int second = 0; second < 3600 && m_bContinue; second++)
                {
                    System.Threading.Thread.Sleep(1000);
                }
            }
        }

        /// <summary>
        /// Runs one state per loop pass. Each case either moves m_eServiceStatus on or leaves it
        /// unchanged, so the same state runs again. Any exception is logged and that state is
        /// retried on the next pass. The loop ends only when m_bContinue is cleared or the thread
        /// is aborted.
        /// </summary>
        private void DoWork()
        {
            while (m_bContinue)
            {
                try
                {
                    switch (m_eServiceStatus)
                    {
                        case eServiceStatus.eStart:
                            m_LogFile.AddReportLog("STATE --> Start", 1, 3);
                            m_eServiceStatus = eServiceStatus.eGetConnectionString;
                            break;
                        case eServiceStatus.eGetConnectionString:
                            m_LogFile.AddReportLog("STATE --> GetConnectionString", 1, 3);
                            // GetConnectionString blocks, retrying each second, until a saved
                            // string connects to the server, so it returns a non-empty string. The
                            // length check keeps the state unchanged otherwise.
                            m_strElriRixConnectionString = GetConnectionString();
                            if (m_strElriRixConnectionString.Length != 0)
                            {
                                // The working string is saved back as the last connection string,
                                // which TryLastConnectionString reads on the next start.
                                SetLastConnectionString(this.m_strElriRixConnectionString);
                                m_LogFile.AddReportLog("SetLastConnection String In tblGeneralSetting.xml", 1, 3);
                                m_eServiceStatus = eServiceStatus.eDodatabaseTask;
                            }
                            
                            break;
                        case eServiceStatus.eDodatabaseTask:
                            m_LogFile.AddReportLog("STATE --> DatabaseTask", 1, 3);

                            m_LogFile.AddReportLog("Finish database task.", 1, 3);

                            // m_DB must exist before eStartProject reads the project rows through
                            // it.
                            m_DB = new clsTelsaFramWork(m_strElriRixConnectionString);

                            SetTelsaServerName(m_strElriRixConnectionString);

                            // CleareCache empties the cache table; a failure is only logged, and
                            // the state still advances.
                            CleareCache();

                            m_eServiceStatus = eServiceStatus.eCheckLicsence;
                            break;
                        case eServiceStatus.eCheckLicsence:
                            m_LogFile.AddReportLog("STATE --> CheckLicense", 1, 3);
                            // Without a licence, the flag is cleared, the thread waits 10 × 500 ms
                            // = 5 s, and the state is left unchanged. The check therefore repeats
                            // about every five seconds until it passes.
                            if (!TFLicenceGeneralTools.clsCheck.CheckVer7Plus(this.m_strElriRixConnectionString, false))
                            {
                                m_bHasLisecne = false;
                                m_LogFile.AddReportLog("No License Version7!", 1, 3);
                                for (int i = 0; i < 10; i++)
                                {
                                    System.Threading.Thread.Sleep(500);
                                }
                            }
                            else
                            {
                                m_bHasLisecne = true;

                                m_LogFile.AddReportLog("License Version7 is OK", 1, 3);

                                // On every pass through this state with a valid licence, lic.txt
                                // next to the executable is deleted and rewritten with the current
                                // licence code.
                                if (File.Exists(GetTarget() + "lic.txt"))
                                {
                                    File.Delete(GetTarget() + "lic.txt");
                                    
                                }
                                
                                StreamWriter wr = new StreamWriter(GetTarget() + "lic.txt");
                                wr.WriteLine( TFLicenceGeneralTools.clsCheck.GetLicenceCode(this.m_strElriRixConnectionString) );
                                wr.Close();
                                
                                m_eServiceStatus = eServiceStatus.eStartProject;
                            }
                            break;
                        case eServiceStatus.eStartProject:
                            {
                                m_LogFile.AddReportLog("STATE --> StartProjects", 1, 3);

                                // Clearing forgets earlier clsProcess entries without stopping
                                // them. ExecuteProcess then kills any running process with the
                                // same name before relaunching, so re-entering this state replaces
                                // the processes rather than duplicating them.
                                m_qProjects.Clear();

                                // Project ids come from a stored procedure. Each id is then looked
                                // up as a row of the TelsaFrameWork table: m_strData gives the
                                // executable name passed to ExecuteProcess, and m_bNoActive skips
                                // the project.
                                List<clsSharedColumnTelsaFrameWork_CacheRow> lstId = this.GetSubserviceExe();
                                List<clsSharedColumnTelsaFrameWork_CacheRow> listIds = lstId.ToList();

                                m_LogFile.AddReportLog("Get project names from DB", 1, 3);

                                int count = 0;
                                try
                                {
                                    count = lstId.Count();
                                    m_LogFile.AddReportLog("Number of project = " + count, 1, 3);
                                }
                                catch (Exception ex)
                                {
                                    m_LogFile.AddExceptionLog(ex.Message, 1, 3);
                                }

                                try
                                {
                                    // A launch failure for one project is caught inside
                                    // ExecuteProcess. An exception from GetRow or the list instead
                                    // reaches the outer catch and skips the move to eFinish, so
                                    // the whole state, including the Clear, runs again on the next
                                    // pass.
                                    for (int i = 0; i < lstId.Count(); i++)
                                    {
                                        clsTelsaFramWork.clsRow row = new clsTelsaFramWork.clsRow();
                                        string strError = "";
                                        row = m_DB.GetRow("TelsaFrameWork", listIds[i].m_strId, ref strError);

                                        m_LogFile.AddReportLog(i.ToString() + "-" + row.m_strData + " : ", 1, 3);
                                        try
                                        {
                                            if (!row.m_bNoActive)
                                            {
                                                ExecuteProcess(row.m_strData);
                                            }
                                        }
                                        catch (Exception exc)
                                        {
                                            m_LogFile.AddExceptionLog("start Project " + GetTarget() + row.m_strData + ". ex: " + exc.Message, 1, 3);
                                        }
                                    }
                                    m_eServiceStatus = eServiceStatus.eFinish;
                                }
                                catch (Exception ex)
                                {
                                    m_LogFile.AddExceptionLog("Start dll. ex: " + ex.Message, 1, 3);
                                }
                            }
                            break;
                        case eServiceStatus.eFinish:

                            // A thread can be started only once; the Unstarted checks start the
                            // backup and watchdog on the first arrival here and not on later
                            // passes.
                            if (m_thBackup.ThreadState == System.Threading.ThreadState.Unstarted)
                                m_thBackup.Start();
                            if (m_thCheckProject.ThreadState == System.Threading.ThreadState.Unstarted)
                                m_thCheckProject.Start();

                            m_LogFile.AddReportLog("STATE --> Finish", 1, 3);
                            // Waits an hour in one-second steps, ending early when m_bContinue is
                            // cleared, and then rechecks the licence.
                            for (int i = 0; i < 3600 && m_bContinue; i++)
                            {
                                System.Threading.Thread.Sleep(1000);
                            }

                            m_LogFile.AddReportLog("Check License Version7!", 1, 3);
                            // If the licence is lost, every project is stopped and the state
                            // returns to eCheckLicsence. Once the licence passes there,
                            // eStartProject rebuilds the project list. While the licence stays
                            // valid, the state remains eFinish and the hourly cycle repeats.
                            if (!TFLicenceGeneralTools.clsCheck.CheckVer7Plus(this.m_strElriRixConnectionString, false))
                            {
                                m_bHasLisecne = false;
                                m_LogFile.AddReportLog("No License Version7!", 1, 3);

                                for (int i = 0; i < m_qProjects.Count; i++)
                                {
                                    
                                        if (m_qProjects[i].Stop())
                                        {
                                            m_LogFile.AddSuccessfullyLog("Stop " + m_qProjects[i].GetName(), 1, 3);
                                        }
                                }

                                m_eServiceStatus = eServiceStatus.eCheckLicsence;
                            }
                            else
                            {
                                m_bHasLisecne = true;
                                m_LogFile.AddReportLog("License Version7 Is OK!", 1, 3);
                            }

                            break;
                    }
                }
                catch (Exception ex)
                {
                    m_LogFile.AddExceptionLog(ex.Message, 1, 3);
                }
            }
        }

        /// <summary>
        /// Watchdog that runs every 30 s. While the licence flag is true, each project whose IsRun
        /// is false is started again, and the outcome is logged. A project stopped through the TCP
        /// Stop: command is restarted on the next pass whenever IsRun reports it as not running.
        /// </summary>
        private void CheckProject()
        {
            while (m_bContinue)
            {
                if (m_bHasLisecne == true)
                {
                    m_LogFile.AddReportLog("CheckProject", 1, 3);

                    for (int p = 0; p < m_qProjects.Count; p++)
                    {
                        if (!m_qProjects[p].IsRun())
                        {
                            m_LogFile.AddReportLog(m_qProjects[p].GetName() + " was stopped", 1, 3);
                            if (m_qProjects[p].Start())
                            {
                                m_LogFile.AddReportLog(m_qProjects[p].GetName() + " is started", 1, 3);
                            }
                            else
                            {
                                m_LogFile.AddErrorLog(m_qProjects[p].GetName() + " can not start", 1, 3);
                            }
                        }
                    }
                }

                // Thirty one-second sleeps, ending early on stop.
                for (int i = 0; i < 30 && m_bContinue; i++)
                {
                    System.Threading.Thread.Sleep(1000);
                }

            }
        }
        #endregion

        #region Functions

        /// <summary>
        /// Deletes every row of the cache table through clsTFCache and logs the outcome; a failure
        /// is reported through strError, not thrown.
        /// </summary>
        private void CleareCache()
        {
            clsTFCache Cache = new clsTFCache(this.m_strElriRixConnectionString);
            string strError = "";
            if (Cache.DeletAllInTF_TFCache(ref strError))
            {
                m_LogFile.AddReportLog("Cleare Cache Tbl", 1, 3);
            }
            else
            {
                m_LogFile.AddExceptionLog("Cleare Cache Tbl, " + strError, 1, 3);
            }
        }

        /// <summary>
        /// Result of reading the update marker file. eCreateImport runs the creation script and the
        /// XML import, eCreate runs only the script, and eNone runs neither.
        /// </summary>
        private enum eScriptStatus
        {
            eCreateImport,
            eNone,
            eCreate
        }

        /// <summary>
        /// Reads the update file next to the executable. Line one is the machine entry; line two is
        /// split on ':' and its second part picks the status. 'Script:0' gives eCreateImport,
        /// 'Script:2' gives eCreate, and 'Script:1' or any other value gives eNone. A missing file,
        /// a missing second line, or a line without ':' throws and falls back to eCreateImport.
        /// </summary>
        private eScriptStatus ScriptMustBeExecuted()
        {
            try
            {
                StreamReader rdr = new StreamReader(GetTarget() + "update");
                string strMachine = rdr.ReadLine();
                string strStatus = rdr.ReadLine();
                string[] Pair = strStatus.Split(new char[] { ':' });
                rdr.Close();

                if (Pair[1] == "0")
                {
                    return eScriptStatus.eCreateImport;
                }
                else if (Pair[1] == "2")
                {
                    return eScriptStatus.eCreate;
                }
                else
                    return eScriptStatus.eNone;
            }
            catch
            {
                return eScriptStatus.eCreateImport;
            }
        }

        /// <summary>
        /// Rewrites the update file, keeping its first line and writing 'Script:1' as the second,
        /// which ScriptMustBeExecuted reads as eNone on the next run. The file is read before it is
        /// deleted, so if it does not exist the reader throws, nothing is written, and the error is
        /// swallowed. Without an update file, every run therefore stays eCreateImport.
        /// </summary>
        private void ScriptIsExecuted()
        {
            try
            {
                StreamReader rdr = new StreamReader(GetTarget() + "update");
                string strMachine = rdr.ReadLine();
                rdr.Close();

                string strStatus = "Script:1";

                File.Delete(GetTarget() + "update");
                StreamWriter myWriter = new StreamWriter(GetTarget() + "update");
                myWriter.WriteLine(strMachine);
                myWriter.WriteLine(strStatus);
                myWriter.Close();
            }
            catch
            {
            }
        }

        /// <summary>
        /// Launches one project executable and adds it to m_qProjects. It first kills every running
        /// process whose name equals the file name minus its last four characters; for example,
        /// 'Worker.exe' kills processes named 'Worker'. The entry is added before Start, so a start
        /// that throws still leaves it listed for CheckProject to retry. A name shorter than four
        /// characters throws in Substring and is logged without being added.
        /// </summary>
        private void ExecuteProcess(string strProject)
        {
            try
            {
                string strProjectNameWithoutExe = strProject.Substring(0, strProject.Length - 4);

                var processes = from pr in System.Diagnostics.Process.GetProcesses() where pr.ProcessName == strProjectNameWithoutExe select pr;

                foreach (System.Diagnostics.Process sys in processes)
                {
                    sys.Kill();
                }
                
                clsProcess oProcess = new clsProcess(strProject, this.m_strElriRixConnectionString);
                m_qProjects.Add(oProcess);
                oProcess.Start();
                
                // A 100 ms pause separates consecutive launches in the start-project loop.
                System.Threading.Thread.Sleep(100);
            }
            catch (Exception ex)
            {
                m_LogFile.AddExceptionLog("Run the Project " + strProject + ". ex: " + ex.Message, 1, 3);
            }
        }

        /// <summary>
        /// Stops the named service and starts it again, sharing one timeout between both waits.
        /// With 15000 ms in total and a stop that takes 4000 ms, the start wait gets 11000 ms. A
        /// wait that runs out throws, which ends the method.
        /// </summary>
        private void RestartService(string serviceName, int timeoutMilliseconds)
        {
            ServiceController service = new ServiceController(serviceName);
            int millisec1 = Environment.TickCount;
            TimeSpan timeout = TimeSpan.FromMilliseconds(timeoutMilliseconds);


            service.Stop();
            service.WaitForStatus(ServiceControllerStatus.Stopped, timeout);

            // count the rest of the timeout
            int millisec2 = Environment.TickCount;
            timeout = TimeSpan.FromMilliseconds(timeoutMilliseconds - (millisec2 - millisec1));

            service.Start();
            service.WaitForStatus(ServiceControllerStatus.Running, timeout);
        }

        /// <summary>
        /// Sets LoginMode under the default SQL Server instance's registry key to 2, the value its
        /// success log calls SQL and Windows mode. MSSQLSERVER is restarted only when the value
        /// actually changes. A missing key or value throws inside the try and is logged. The
        /// success line is also logged when no change was needed.
        /// </summary>
        private void SetSQL_WindowsMode()
        {
            try
            {
                RegistryKey localKey = Registry.LocalMachine.OpenSubKey(@"Software\Microsoft\MSSQLServer\MSSQLServer", true);
                bool n = ((int)localKey.GetValue("LoginMode") == 2);
                if (!n)
                {
                    localKey.SetValue("LoginMode", 2, RegistryValueKind.DWord);
                    RestartService("MSSQLSERVER", 1000 * 15);
                }
                localKey.Close();
                m_LogFile.AddSuccessfullyLog("Set Sql and Windows mode", 1, 3);
            }
            catch (Exception ex)
            {
                m_LogFile.AddExceptionLog(ex.Message, 1, 3);
            }
        }

        /// <summary>
        /// Returns the folder of the running assembly with a trailing backslash; lic.txt, update,
        /// Scripts and Table2XML paths are built from it. An empty directory name is returned as it
        /// is, without a backslash.
        /// </summary>
        private string GetTarget()
        {
            string Target = "";
            Assembly thisExe;
            thisExe = System.Reflection.Assembly.GetExecutingAssembly();
            Target = Path.GetDirectoryName(thisExe.Location);


            if (Target.Length > 0)
            {
                if (!Target.EndsWith("\\"))
                    Target += "\\";
            }

            return Target;
        }

        #endregion

        #region New Functions

        /// <summary>
        /// Runs a stored procedure, identified by a fixed id, through ZennoLin.MainClass and
        /// returns its rows. Their m_strId values are the project ids used in eStartProject.
        /// </summary>
        private List<clsSharedColumnTelsaFrameWork_CacheRow> GetSubserviceExe()
        {
            //Get id of Subservice
            ZennoLin.MainClass framework = new ZennoLin.MainClass(this.m_strElriRixConnectionString);
            System.Collections.ObjectModel.Collection<ZennoLin.sTelsaFrameWorkInputs> inputs = new System.Collections.ObjectModel.Collection<ZennoLin.sTelsaFrameWorkInputs>();
            inputs.Add(new ZennoLin.sTelsaFrameWorkInputs(ZennoLin.eCommandType.CALL_STORE_PROCEDURE,
                        "d84c0025-1008-4a22-80f7-dcea552f78d3",
                            ""));
            List<clsSharedColumnTelsaFrameWork_CacheRow> lstValidId = framework.MainFunc(inputs, null);
            framework.Close();
            return lstValidId;
        }

        /// <summary>
        /// Fetches the row for the given id through a GET_ROW command and returns the m_strId of
        /// the first row. An empty result throws ArgumentOutOfRangeException at the index.
        /// </summary>
        private string GetProjectOfSubService(string strId)
        {
            //Get id of Subservice
            ZennoLin.MainClass framework = new ZennoLin.MainClass(this.m_strElriRixConnectionString);
            System.Collections.ObjectModel.Collection<ZennoLin.sTelsaFrameWorkInputs> inputs = new System.Collections.ObjectModel.Collection<ZennoLin.sTelsaFrameWorkInputs>();
            inputs.Add(new ZennoLin.sTelsaFrameWorkInputs(ZennoLin.eCommandType.GET_ROW,
                        strId,
                            "9991d7d0-80f5-4433-890a-30bcaa1fc5f9"));
            List<clsSharedColumnTelsaFrameWork_CacheRow> lstValidExe = framework.MainFunc(inputs, null);
            List<clsSharedColumnTelsaFrameWork_CacheRow> lstValidId = lstValidExe.ToList();
            string strExeId = lstValidId[0].m_strId;
            framework.Close();
            return strExeId;
        }

        #endregion

        #region Database Functions

                #region Common Database Functions
        /// <summary>
        /// Returns the TelsaDB folder beside the executable's folder, creating it if needed. With
        /// the executable in X:\Root\Bin\, the trailing backslash is removed, the text before the
        /// last backslash gives X:\Root, and the result is X:\Root\TelsaDB\.
        /// </summary>
        private string GetDatabaseDirectory()
        {
            string strTarget = this.GetTarget();

            if (strTarget.EndsWith("\\"))
                strTarget = strTarget.Substring(0, strTarget.Length - 1);

            // LastIndexOf returns -1 when the path contains no backslash, and Substring then
            // throws.
            string strDatabaseDirectory = strTarget.Substring(0, strTarget.LastIndexOf("\\")) + "\\TelsaDB\\";

            if (!Directory.Exists(strDatabaseDirectory))
                Directory.CreateDirectory(strDatabaseDirectory);

            return strDatabaseDirectory;
        }

        /// <summary>
        /// Brings the ElriRix database into shape in a fixed order. It attaches the files when no
        /// connection opens, drops the database if its file is gone, detects and converts version
        /// 6, and runs the creation script. It then adds the SQL login, switches to that login's
        /// connection string, imports data and marks the update file. It returns true on every
        /// path, including the early exit for eNone.
        /// </summary>
        private bool DoElriRixDBWork()
        {
            string strDatabaseDirectory = GetDatabaseDirectory();

            eScriptStatus ScriptExec = ScriptMustBeExecuted();
            // eNone skips all provisioning. It comes only from an update file whose second line
            // has a value other than '0' or '2' after its colon.
            if (ScriptExec == eScriptStatus.eNone)
            {
                return true;
            }


            if (this.ElriRixIsExist() == false)
            {
                AttachElriRixDatabase(strDatabaseDirectory);
            }
            // The suspect check runs after the attach attempt, so a database registered with a
            // missing data file is dropped before the creation script recreates it.
            if (this.ElriRixIsSuspected())
            {
                DeleteElriRix();
            }

            // The version is read before the creation script runs; if the TelsaFrameWork table is
            // missing at this point, the database is treated as version 6 and converted.
            eVersion Ver = GetVesion();
            switch (Ver)
            {
                case eVersion.e_None:
                    m_LogFile.AddReportLog("No Database No Version", 1, 3);
                    break;
                case eVersion.e_6:
                    m_LogFile.AddReportLog("Version 6", 1, 3);
                    m_LogFile.AddReportLog("It must be coverted to Version 7", 1, 3);
                    ConvertVer6TO7();
                    break;
                case eVersion.e_7:
                    m_LogFile.AddReportLog("Version 7", 1, 3);
                    break;
                default:
                    break;
            }

            // The creation script runs for every version, including after a conversion.
            CreateElriRixDatabase(strDatabaseDirectory);

            m_LogFile.AddReportLog("Now ElriRix Database with all tables are existed.", 1, 3);
            AddUserTelsaToSql();
            m_LogFile.AddReportLog("Now TelsaUserSQL is Existed ", 1, 3);
            // The SQL-user string replaces the current one only if it connects; otherwise the
            // previous connection string stays in use.
            string str = this.ConvertConnectionStringToSQLUser();
            m_LogFile.AddReportLog("Change ConnectionString to TelsaSqlUser", 1, 3);
            if (TestConnection(str))
            {
                this.m_strElriRixConnectionString = str;
                SetLastConnectionString(this.m_strElriRixConnectionString);
                m_LogFile.AddReportLog("Open TelsaSqlUser ConnectionString", 1, 3);
            }

            System.Threading.Thread.Sleep(1000);

            // The import runs only for eCreateImport and after the login switch, so it uses the
            // SQL-user string whenever that string connected.
            if (ScriptExec == eScriptStatus.eCreateImport)
                ImportDataOFElriRixDatabase();

            ScriptIsExecuted();

            // The alarms use Ver captured before the creation script, so they are raised even
            // though the database now has the version 7 table.
            if (Ver == eVersion.e_6)
            {
                m_LogFile.AddReportLog("It was Version 6 so create some alarm for user to conver ver6 to ver7", 1, 3);
                AlarmForConvert6TO7();
            }

            return true;
        }


        /// <summary>
        /// Asks whether ElriRix contains a table named TelsaFrameWork: a result of 1 maps to e_7
        /// and 0 maps to e_6. An empty result or a failed query gives e_None, and a failure is
        /// logged.
        /// </summary>
        private eVersion GetVesion()
        {
            string strSQLError = "";
            string strCommand = "select case when exists((select '['+SCHEMA_NAME(schema_id)+'].['+name+']' As name FROM [ElriRix].sys.tables WHERE name = 'TelsaFrameWork')) then 1 else 0 end";

            DataTable dtResult = new DataTable();

            if (BRADATEC.clsGeneralTools.FillDataTable(
                this.m_strElriRixConnectionString,
                strCommand,
                ref dtResult,
                ref strSQLError, ""))
            {
                if (dtResult.Rows.Count == 0)
                {
                    m_LogFile.AddErrorLog("Check Version of Database", 1, 3);
                    return eVersion.e_None;
                }
                else
                {
                    if (Convert.ToInt32(dtResult.Rows[0][0].ToString()) == 1)
                        return eVersion.e_7;
                    else
                        return eVersion.e_6;
                }
            }
            else
            {
                m_LogFile.AddExceptionLog(strSQLError, 1, 3);
                return eVersion.e_None;
            }
        }

        /// <summary>
        /// Runs three conversion steps: delete the users, remove constraints from CompanyPerson,
        /// and rename that table. Each step is attempted even when an earlier one failed. The
        /// result is the AND of all three, so a failed second step returns false although the third
        /// still ran. The local named Convert hides System.Convert inside this method.
        /// </summary>
        private bool ConvertVer6TO7()
        {
            string strError = "";
            bool bRes = true;
            CydaTo.clsMain Convert = new CydaTo.clsMain(this.m_strElriRixConnectionString);
            bool bFlag = Convert.DeleteAllUsersFromUserTbl(ref strError);
            if (bFlag)
            {
                m_LogFile.AddSuccessfullyLog("Delete all users from User table", 1, 3);
            }
            else
            {
                m_LogFile.AddExceptionLog(strError, 1, 3);
                strError = "";
            }
            bRes &= bFlag;

            bFlag = Convert.DeleteAllConstraintFromCompanyPersonTbl(ref strError);
            if (bFlag)
            {
                m_LogFile.AddSuccessfullyLog("Delete all Constraint from CompanyPerson table", 1, 3);
            }
            else
            {
                m_LogFile.AddExceptionLog(strError, 1, 3);
                strError = "";
            }
            bRes &= bFlag;
            
            bFlag = Convert.RenameCompanyPersonTbl(ref strError);
            if (bFlag)
            {
                m_LogFile.AddSuccessfullyLog("Rename CompanyPerson table", 1, 3);
            }
            else
            {
                m_LogFile.AddExceptionLog(strError, 1, 3);
                strError = "";
            }
            bRes &= bFlag;

            return bRes;
        }

        /// <summary>
        /// Adds two alarms through TelsaAlarm that share the first two ids and differ in the last
        /// id; one is logged for CompanyPerson and the other for CallCenter. Each failure is logged
        /// on its own and does not stop the other alarm.
        /// </summary>
        private void AlarmForConvert6TO7()
        {
            string strError = "";

            TelsaAlarm.clsMain Alarm = new TelsaAlarm.clsMain();


            if (Alarm.NewAlarm(this.m_strElriRixConnectionString,
                "95d81ddd-7732-40f6-80cc-0014192523cf",
                "c0fb00c2-6cf3-45bb-95c1-8e41207ef1df",
                "شما ورژن 6 داشته اید و اکنون ورژن 7 نرم افزار تلسا را نصب کرده اید در صورت تمایل به انتقال دفترچه تلفن قدیم خود به ورژن جدید دکمه اجرا را کلیک نمایید ",
                "",
                true,
                "953268d9-6779-42d9-bc3b-296179158ef4",
                ref strError))
            {
                m_LogFile.AddReportLog("Add alarm for CompanyPerson", 1, 3);
            }
            else
            {
                m_LogFile.AddExceptionLog(strError, 1, 3);
            }
            strError = "";
            if (Alarm.NewAlarm(this.m_strElriRixConnectionString,
                "95d81ddd-7732-40f6-80cc-0014192523cf",
                "c0fb00c2-6cf3-45bb-95c1-8e41207ef1df",
                "شما ورژن 6 داشته اید و اکنون ورژن 7 نرم افزار تلسا را نصب کرده اید در صورت تمایل به انتقال تنظیمات مربوط به مرکز تلفن خود به ورژن جدید دکمه اجرا را کلیک نمایید ",
                "",
                true,
                "c9e27a15-0bda-4cad-b6de-5f198d9390e3",
                ref strError))
            {
                m_LogFile.AddReportLog("Add alarm for CallCenter", 1, 3);
            }
            else
            {
                m_LogFile.AddExceptionLog(strError, 1, 3);
            }


        }

        /// <summary>
        /// Keeps only the server and database parts of the current string, in their original order,
        /// and appends a fixed SQL login. For example, 'Data Source=.;Initial
        /// Catalog=ElriRix;Integrated Security=True' keeps the first two parts and drops the third.
        /// Matching uses substrings of the upper-cased part, so a part that passes both tests is
        /// appended twice.
        /// </summary>
        private string ConvertConnectionStringToSQLUser()
        {
            string strConnectionString = "";
            string[] list = this.m_strElriRixConnectionString.Split(new char[] { ';' });

            for (int i = 0; i < list.Count(); i++)
            {
                if (list[i].ToUpper().Contains("INITIAL CATALOG") || list[i].ToUpper().Contains("DATABASE"))
                    strConnectionString += list[i] + ";";

                if (list[i].ToUpper().Contains("DATA SOURCE") || list[i].ToUpper().Contains("SERVER"))
                    strConnectionString += list[i] + ";";
            }

            strConnectionString += "User Id=TelsaSqlUser;Password=SQL_PASSWORD_PLACEHOLDER;";

            return strConnectionString;
        }
        #endregion

        #region SQL Database Functions



        /// <summary>
        /// Issues six commands in order: create the TelsaSqlUser login with ElriRix as its default
        /// database, and add it to a server role. Then grant it database access in master and in
        /// ElriRix, and add it to db_owner in both, with the target database named in the last
        /// argument as the log texts state. Each command runs even if an earlier one failed. The
        /// success line is logged only when all six succeed.
        /// </summary>
        private void AddUserTelsaToSql()
        {
            try
            {
                bool bRes = true;
                string strError = "";
                if (!BRADATEC.clsGeneralTools.ExecuteCommand(this.m_strElriRixConnectionString,
                    "EXEC sp_addlogin N'TelsaSqlUser', @passwd = N'SQL_PASSWORD_PLACEHOLDER', @defdb = N'ElriRix'",
                    ref strError,
                    "Master"))
                {
                    bRes = false;
                    m_LogFile.AddExceptionLog("AddUserTelsaToSql : EXEC sp_addlogin N'TelsaSqlUser', @defdb = N'ElriRix'. ex: " + strError, 1, 3);
                }

                if (!BRADATEC.clsGeneralTools.ExecuteCommand(this.m_strElriRixConnectionString,
                    "EXEC sp_addsrvrolemember 'TelsaSqlUser', 'sysadmin';",
                    ref strError,
                    "Master"))
                {
                    bRes = false;
                    m_LogFile.AddExceptionLog("AddUserTelsaToSql : EXEC sp_addsrvrolemember 'TelsaSqlUser', 'sysadmin';. ex: " + strError, 1, 3);
                }

                if (!BRADATEC.clsGeneralTools.ExecuteCommand(this.m_strElriRixConnectionString,
                    "EXEC sp_grantdbaccess N'TelsaSqlUser', N'TelsaSqlUser'",
                    ref strError,
                    "Master"))
                {
                    bRes = false;
                    m_LogFile.AddExceptionLog("AddUserTelsaToSql : EXEC sp_grantdbaccess N'TelsaSqlUser', N'TelsaSqlUser' --> mapping with Master. ex: " + strError, 1, 3);
                }
                if (!BRADATEC.clsGeneralTools.ExecuteCommand(this.m_strElriRixConnectionString,
                    "EXEC sp_grantdbaccess N'TelsaSqlUser', N'TelsaSqlUser'",
                    ref strError,
                    "ElriRix"))
                {
                    bRes = false;
                    m_LogFile.AddExceptionLog("AddUserTelsaToSql : EXEC sp_grantdbaccess N'TelsaSqlUser', N'TelsaSqlUser' --> mapping with ElriRix. ex: " + strError, 1, 3);
                }
                if (!BRADATEC.clsGeneralTools.ExecuteCommand(this.m_strElriRixConnectionString,
                    "EXEC sp_addrolemember N'db_owner', N'TelsaSqlUser'",
                    ref strError,
                    "Master"))
                {
                    bRes = false;
                    m_LogFile.AddExceptionLog("AddUserTelsaToSql : EXEC sp_addrolemember N'db_owner', N'TelsaSqlUser' --> in Master. ex: " + strError, 1, 3);
                }
                if (!BRADATEC.clsGeneralTools.ExecuteCommand(this.m_strElriRixConnectionString,
                    "EXEC sp_addrolemember N'db_owner', N'TelsaSqlUser'",
                    ref strError,
                    "ElriRix"))
                {
                    bRes = false;
                    m_LogFile.AddExceptionLog("AddUserTelsaToSql : EXEC sp_addrolemember N'db_owner', N'TelsaSqlUser' --> in ElriRix. ex: " + strError, 1, 3);
                }
                if (bRes)
                {
                    m_LogFile.AddSuccessfullyLog("AddUserTelsaToSql", 1, 3);
                }
            }
            catch (Exception ex)
            {
                m_LogFile.AddExceptionLog(ex.Message, 1, 3);
            }
        }

        /// <summary>
        /// Checks the service MSSQL$SQLEXPRESS and, when it is not running, starts it, waits 5 s
        /// and calls itself again to confirm. This repeats until Status reports Running or an
        /// exception occurs. A missing service shows up as an exception when Status is read and is
        /// logged as not installed.
        /// </summary>
        private void CheckSqlService()
        {
            string strSQLServiceName = "MSSQL$SQLEXPRESS";

            ServiceController sql = new ServiceController(strSQLServiceName);
            try
            {
                ServiceControllerStatus status = sql.Status;
                if (status != ServiceControllerStatus.Running)
                {
                    m_LogFile.AddReportLog(strSQLServiceName + " is " + status.ToString(), 1, 3);
                    sql.Start();
                    m_LogFile.AddReportLog("start" + strSQLServiceName, 1, 3);
                    System.Threading.Thread.Sleep(5000);
                    CheckSqlService(); //  for checking that is it started, because can be some problem.
                }
                else
                {
                    m_LogFile.AddReportLog(strSQLServiceName + " is running.", 1, 3);
                }
            }
            catch (Exception ex)
            {
                m_LogFile.AddReportLog(strSQLServiceName + " is not installed!", 1, 3);
                m_LogFile.AddExceptionLog(ex.Message, 1, 3);
            }
        }

        /// <summary>
        /// Reports whether a connection with the current string opens. Any failure, including an
        /// unreachable server or wrong credentials, returns false, which DoElriRixDBWork treats as
        /// a reason to attach the database files.
        /// </summary>
        private bool ElriRixIsExist()
        {
            try
            {

                SqlConnection myConnection = new SqlConnection(this.m_strElriRixConnectionString);
                myConnection.Open();
                myConnection.Close();
                m_LogFile.AddReportLog("ElriRix DB is exist.", 1, 3);
                return true;
            }
            catch (Exception ex)
            {
                m_LogFile.AddExceptionLog(ex.Message, 1, 3);
                return false;
            }

        }

        /// <summary>
        /// Looks up ElriRix in master's sysdatabases and returns true only when it is registered
        /// but the file named in its filename column is missing from disk. No row, an existing
        /// file, or a failed query all return false.
        /// </summary>
        private bool ElriRixIsSuspected()
        {
            string strSQLError = "";

            string strCommand = "select * from sysdatabases where name = 'ElriRix'";

            DataSet dsResult = new DataSet();

            if (BRADATEC.clsGeneralTools.FillDataSet(this.m_strElriRixConnectionString,
                strCommand,
                ref dsResult,
                ref strSQLError, "Master") == true)
            {
                if (dsResult.Tables[0].Rows.Count > 0)
                {
                    string filePath = dsResult.Tables[0].Rows[0]["filename"].ToString();
                    if (!File.Exists(filePath))
                    {
                        m_LogFile.AddReportLog("ElriRix is suspected", 1, 3);
                        return true;
                    }
                    else
                        return false;
                }
            }
            else
            {
                m_LogFile.AddExceptionLog(strSQLError, 1, 3);
            }

            return false;
        }

        /// <summary>
        /// Drops ElriRix through a command run against master; the outcome is only logged.
        /// </summary>
        private void DeleteElriRix()
        {
            string strError = "";
            string strCommand = "Drop Database ElriRix";
            if (BRADATEC.clsGeneralTools.ExecuteCommand(this.m_strElriRixConnectionString,
                strCommand,
                ref strError, "Master"))
            {
                m_LogFile.AddSuccessfullyLog("Delete ElriRix", 1, 3);
            }
            else
            {
                m_LogFile.AddExceptionLog(strError, 1, 3);
            }

        }

        /// <summary>
        /// Backs up ElriRix into the given folder, creating the folder first, with an empty file
        /// name passed to the script generator. Success is judged by an empty error text rather
        /// than by ExecuteCommand's return value, and only success is logged.
        /// </summary>
        private void BackUPElriRixDatabase(string strDirectoryPath)
        {
            try
            {
                if (!Directory.Exists(strDirectoryPath))
                {
                    Directory.CreateDirectory(strDirectoryPath);
                }

                string strBackUpDatabase =
                    BRADATEC.clsGenerateScript.GenerateBackupDatabaseScript("ElriRix", strDirectoryPath
                    , "");

                string strError = "";
                BRADATEC.clsGeneralTools.ExecuteCommand(
                    this.m_strElriRixConnectionString,
                    strBackUpDatabase,
                    ref strError, "");
                if (strError.Length == 0)
                {
                    m_LogFile.AddSuccessfullyLog("Back up ElriRix DB in " + strDirectoryPath, 1, 3);
                }
            }
            catch (Exception ex)
            {
                m_LogFile.AddExceptionLog(ex.Message, 1, 3);
            }
        }

        /// <summary>
        /// Renames ElriRix to ElriRix_v0_ in three chained steps: single-user mode, the rename,
        /// then multi-user mode on the new name. Each step runs only after the previous one
        /// succeeded, and the log names the step that failed. A failure after the switch to
        /// single-user leaves the database in that mode.
        /// </summary>
        private void RenameElriRixDatabase()
        {
            try
            {
                string strError = "";
                if (!BRADATEC.clsGeneralTools.ExecuteCommand(
                    this.m_strElriRixConnectionString,
                    BRADATEC.clsGenerateScript.GenerateAlterDBSingleUser("ElriRix"),
                    ref strError, ""))
                {
                    m_LogFile.AddExceptionLog("Convert ElriRix to SingleUser. ex: " + strError, 1, 3);
                }
                else
                    if (!BRADATEC.clsGeneralTools.ExecuteCommand(
                        this.m_strElriRixConnectionString,
                        BRADATEC.clsGenerateScript.GenerateRenameDbScript("ElriRix", "ElriRix_v0_"),
                        ref strError, ""))
                    {
                        m_LogFile.AddExceptionLog("Rename ElriRix DB to ElriRix_v0_ : EXEC sp_renamedb N'ElriRix', N'ElriRix_v0_';. ex: " + strError, 1, 3);
                    }
                    else
                        if (!BRADATEC.clsGeneralTools.ExecuteCommand(
                            this.m_strElriRixConnectionString,
                            BRADATEC.clsGenerateScript.GenerateAlterDBMultiUser("ElriRix_v0_"),
                            ref strError, ""))
                        {
                            m_LogFile.AddExceptionLog("Rename ElriRix DB to ElriRix_v0_ : ALTER DATABASE ElriRix_v0_ SET MULTI_USER WITH ROLLBACK IMMEDIATE;. ex: " + strError, 1, 3);
                        }
                        else
                        {
                            m_LogFile.AddSuccessfullyLog("Rename ElriRix DB to ElriRix_v0_", 1, 3);
                        }
            }
            catch (Exception ex)
            {
                m_LogFile.AddExceptionLog("Rename ElriRix DB to ElriRix_v0_. ex: " + ex.Message, 1, 3);
            }
        }

        /// <summary>
        /// When both ElriRix.MDF and ElriRix_Log.LDF are in the folder, it attaches them. If the
        /// attach fails, or only one file is present, the files found are copied into an ERROR
        /// subfolder. Copies happen only while ERROR does not yet exist, so once it exists later
        /// failures copy nothing. With neither file present, only a log line is written.
        /// </summary>
        private void AttachElriRixDatabase(string strDirectoryPath)
        {
            try
            {
                string strElriRixPath = strDirectoryPath + "ElriRix.MDF";

                string strElriRixLogPath = strDirectoryPath + "ElriRix_Log.LDF";

                if (File.Exists(strElriRixPath) || File.Exists(strElriRixLogPath))
                {
                    if (File.Exists(strElriRixPath) && File.Exists(strElriRixLogPath))
                    {
                        string strScript =
                            BRADATEC.clsGenerateScript.GenerateAttchDatabaseScript("ElriRix", strDirectoryPath);

                        string strError = "";
                        if (BRADATEC.clsGeneralTools.ExecuteCommand(this.m_strElriRixConnectionString, strScript,
                            ref strError, ""))
                        {
                            m_LogFile.AddSuccessfullyLog("Attach ElriRix DB in " + strDirectoryPath, 1, 3);
                        }
                        else
                            if (!Directory.Exists(strDirectoryPath + "ERROR\\"))
                            {
                                Directory.CreateDirectory(strDirectoryPath + "ERROR\\");
                                File.Copy(strElriRixPath, strDirectoryPath + "ERROR\\" + "ElriRix.MDF");
                                File.Copy(strElriRixLogPath, strDirectoryPath + "ERROR\\" + "ElriRix_Log.LDF");
                            }
                    }
                    else if (!File.Exists(strElriRixPath) && File.Exists(strElriRixLogPath))
                    {
                        if (!Directory.Exists(strDirectoryPath + "ERROR\\"))
                        {
                            Directory.CreateDirectory(strDirectoryPath + "ERROR\\");
                            File.Copy(strElriRixLogPath, strDirectoryPath + "ERROR\\" + "ElriRix_Log.LDF");
                        }
                    }
                    else if (File.Exists(strElriRixPath) && !File.Exists(strElriRixLogPath))
                    {
                        if (!Directory.Exists(strDirectoryPath + "ERROR\\"))
                        {
                            Directory.CreateDirectory(strDirectoryPath + "ERROR\\");
                            File.Copy(strElriRixPath, strDirectoryPath + "ERROR\\" + "ElriRix.MDF");
                        }
                    }
                }
                else
                {
                    m_LogFile.AddReportLog("The Database files are not existed.", 1, 3);
                }

            }
            catch (Exception ex)
            {
                m_LogFile.AddExceptionLog(ex.Message, 1, 3);
            }
        }

        /// <summary>
        /// Runs Scripts\ElriRix\ElriRix.sql from beside the executable, one batch at a time. The
        /// script is split on every occurrence of the upper-case text 'GO', so it must not contain
        /// those letters anywhere else. #SQLPATH is replaced with the database folder. Each failing
        /// batch is logged and the next batch still runs; a missing script does nothing.
        /// </summary>
        private void CreateElriRixDatabase(string strDatabaseDirectory)
        {
            string strError = "";
            try
            {
                string strScriptDirectory = GetTarget() + @"Scripts\ElriRix\";
                string strScriptName = @"ElriRix.sql";
                if (File.Exists(strScriptDirectory + strScriptName))
                {
                    StreamReader strRdr = new StreamReader(strScriptDirectory + strScriptName);
                    string strScripts = strRdr.ReadToEnd();
                    strRdr.Close();
                    string[] strConverter = { "GO" };
                    string[] strAllScripts = strScripts.Split(strConverter, StringSplitOptions.RemoveEmptyEntries);
                    string strDataBaseSchema = "ElriRix";

                    // The loop also stops when m_bContinue is cleared, leaving the remaining
                    // batches unrun.
                    for (int i = 0; i < strAllScripts.Count() && m_bContinue; i++)
                    {
                        string strScript = strAllScripts[i];
                        if (strScript.Length > 0)
                        {
                            strScript = strScript.Replace("#SQLPATH", strDatabaseDirectory);

                            if (strScript.ToUpper().Contains("USE ["))
                            {
                                // A batch containing 'USE [' is not executed; its second
                                // space-separated word, with brackets removed, becomes the
                                // database for the following batches. For example, 'USE [master]'
                                // gives '[master]' and then 'master'. Batches before the first USE
                                // run against ElriRix.
                                string[] list = strScript.Split(new char[] { ' ' });
                                strDataBaseSchema = list[1].Trim().Replace("[", "").Replace("]", "");
                            }
                            else
                            {
                                m_LogFile.AddReportLog("script : " + strScript, 1, 3);

                                if (BRADATEC.clsGeneralTools.ExecuteCommand(this.m_strElriRixConnectionString,
                                    strScript,
                                    ref strError, strDataBaseSchema))
                                {
                                    m_LogFile.AddSuccessfullyLog("Execute script", 1, 3);
                                }
                                else
                                {
                                    m_LogFile.AddExceptionLog(strError, 1, 3);
                                }
                            }
                        }
                    }
                }
            }

            catch (Exception ex)
            {
                m_LogFile.AddExceptionLog(ex.Message, 1, 3);
            }
        }

        /// <summary>
        /// Returns true when the User table has at least one row. A failed query is logged and
        /// returns false, so the import loop keeps waiting.
        /// </summary>
        private bool CheckImportDataInUserTable()
        {
            string strSQLError = "";

            DataTable dtResult = new DataTable();

            if (BRADATEC.clsGeneralTools.FillDataTable(
                this.m_strElriRixConnectionString,
                "select * from [dbo].[User] ",
                ref dtResult,
                ref strSQLError, "") == true)
            {
                if (dtResult.Rows.Count > 0)
                    return true;
                else
                    return false;
            }
            else
            {
                m_LogFile.AddExceptionLog(strSQLError, 1, 3);
                //else check it later
                return false;
            }
        }

        /// <summary>
        /// Returns true when the column-existence script for LockForTelsa in TelsaFrameWork returns
        /// any row. It also returns true when the query fails, so a failed check skips the import.
        /// </summary>
        private bool CheckTelsaFrameWorkTableIsInElriRixmpany()
        {
            string strSQLError = "";
            string strCommand = BRADATEC.clsGenerateScript.GenerateExistanceColumnInTableScript("TelsaFrameWork", "LockForTelsa");

            DataTable dtResult = new DataTable();

            if (BRADATEC.clsGeneralTools.FillDataTable(
                this.m_strElriRixConnectionString,
                strCommand,
                ref dtResult,
                ref strSQLError, "") == true)
            {
                if (dtResult.Rows.Count > 0)
                    return true;
                else
                    return false;
            }
            else
                return true;
        }

        /// <summary>
        /// Imports only when CheckTelsaFrameWorkTableIsInElriRixmpany returns false: first the
        /// TelsaFrameWork table by name, then every file under Table2XML\ElriRix beside the
        /// executable. It then polls every 500 ms until the User table has rows or m_bContinue is
        /// cleared, so the caller blocks until imported users appear.
        /// </summary>
        private void ImportDataOFElriRixDatabase()
        {
            try
            {
                //Check Telsa Or not
                if (!this.CheckTelsaFrameWorkTableIsInElriRixmpany())
                {
                    m_LogFile.AddReportLog("Not Telsa", 1, 3);

                    // Directory.GetFiles throws when the folder is missing; the outer catch logs
                    // it and no import happens.
                    string[] strDBFiles = Directory.GetFiles(GetTarget() + @"Table2XML\ElriRix");

                    m_LogFile.AddReportLog("Get all xml files of tables : " + strDBFiles.Count().ToString(), 1, 3);
                    TFImportExport2Xml.clsImport ImportXml = new TFImportExport2Xml.clsImport(false);

                    List<string> strTableNames = new List<string>();
                    strTableNames.Add("TelsaFrameWork");

                    ImportXml.ImportListOfTable(this.m_strElriRixConnectionString,
                        "ElriRix",
                        strTableNames,
                        false, false, true);

                    ImportXml.ImportListOfFile(this.m_strElriRixConnectionString, strDBFiles,
                        false, false, false);


                    m_LogFile.AddReportLog("Import DB Xml Files", 1, 3);
                    while (!this.CheckImportDataInUserTable()
                        && m_bContinue)
                    {
                        System.Threading.Thread.Sleep(500);
                    }
                }
                else
                    m_LogFile.AddReportLog("Here is Telsa, No Import", 1, 3);






            }
            catch (Exception ex)
            {
                m_LogFile.AddExceptionLog(ex.Message, 1, 3);
            }
        }

        /// <summary>
        /// Opens and closes a connection; any exception, including one from a malformed string,
        /// returns false.
        /// </summary>
        private bool TestConnection(string strConnectionString)
        {
            try
            {
                SqlConnection connection = new SqlConnection(strConnectionString);
                connection.Open();
                connection.Close();
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        #endregion

        #region Connection String Functions

        /// <summary>
        /// Reads the saved connection string and tests a copy with the database parts removed, so
        /// only the server and credentials must work, not the ElriRix database. It returns the full
        /// saved string on success and an empty string otherwise.
        /// </summary>
        private string TryLastConnectionString()
        {
            ZendeZa.clsXmlSearch oXmlSearch = new ZendeZa.clsXmlSearch();
            string strConnectionString = oXmlSearch.GetLastConnectionString();
            string strConnectionStringToMaster = CreateMasterConnectionString(strConnectionString);

            m_LogFile.AddReportLog("Last Connection string is read.", 1, 3);

            if (TestConnection(strConnectionStringToMaster))
            {
                m_LogFile.AddReportLog("Connected to SQL with Last Connection string.", 1, 3);
                return strConnectionString;
            }
            else
            {
                m_LogFile.AddReportLog("Can not connecto to SQL with Last Connection string!", 1, 3);
                return "";
            }
        }

        /// <summary>
        /// Retries TryLastConnectionString once a second with no limit and without checking
        /// m_bContinue, so it returns only a non-empty string. The stop button's Abort is what ends
        /// a worker stuck here.
        /// </summary>
        private string GetConnectionString()
        {
            string strConnectionString = "";

            strConnectionString = TryLastConnectionString();

            while (strConnectionString.Length == 0)
            {
                System.Threading.Thread.Sleep(1000);
                strConnectionString = TryLastConnectionString();
            }


            return strConnectionString;
        }

        /// <summary>
        /// Persists the string through clsXmlSearch as the last connection string; a failure is
        /// logged and otherwise ignored.
        /// </summary>
        private void SetLastConnectionString(string strConnectionString)
        {
            string strError = "";
            ZendeZa.clsXmlSearch oXmlSearch = new ZendeZa.clsXmlSearch();

            if (!oXmlSearch.SetLastConnectionString(strConnectionString, ref strError))
            {
                m_LogFile.AddExceptionLog(strError, 1, 3);
            }
        }

        /// <summary>
        /// Stores this machine's name in the general settings under a fixed key, without
        /// encryption, using the given connection string.
        /// </summary>
        private void SetTelsaServerName(string strConnectionString)
        {
            clsGeneralSetting gs = new clsGeneralSetting(strConnectionString);
            gs.UpdateStrValue_WithoutEncription("4a07c1b0-e6f4-4223-9212-528896c228b8", System.Environment.MachineName, 1);
        }
        
        /// <summary>
        /// Removes every part that names a database or initial catalog, and every empty part. For
        /// example, 'Data Source=.;Initial Catalog=ElriRix;Integrated Security=True;' becomes 'Data
        /// Source=.;Integrated Security=True;'. Without a catalog, the connection opens in the
        /// login's default database.
        /// </summary>
        private string CreateMasterConnectionString(string strElriRixConnectionString)
        {
            string strMasterConnectionString = "";

            string[] list = strElriRixConnectionString.Split(new char[] { ';' });

            for (int i = 0; i < list.Count(); i++)
            {

                if (list[i].ToUpper().Contains("INITIAL CATALOG") || list[i].ToUpper().Contains("DATABASE"))
                { }
                else
                {
                    if (list[i].Length != 0)
                        strMasterConnectionString += list[i] + ";";
                }
            }

            return strMasterConnectionString;
        }
        #endregion
    #endregion

    }
}
#endregion
