/*
 * Runs as a Windows service whose worker thread steps through a state machine: it waits for a
 * saved SQL Server connection string that works, prepares the ElriRix database, checks a license
 * against a channel count, and then launches the configured subservice executables as clsProcess
 * entries. After that it wakes about once an hour to check the license again, make sure the SQL
 * Express service is running, and take a backup. A TCP command handler, attached through the log
 * object, lets clients list, start, stop and restart those processes. A UDP receiver answers
 * discovery messages. The worker thread and both handlers share the connection string field and
 * the process list.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Reflection;
using System.ServiceProcess;
using ZennoLin;
using DraleDor;
using System.Diagnostics;
using System.Threading;
using PELRAVELLog;
using System.Data.SqlClient;
using System.IO;
using System.Security.AccessControl;
using ZALMERIO;
using PELRAVELEncryption;
using ZendeZa;
using MachineCodeGenerator;

namespace TelsaServer
{
    /// <summary>
    /// Service class. OnStart must run first, because it creates the static log that every other
    /// method writes to, and it starts DoWork, which moves m_eServiceStatus forward.
    /// </summary>
    public class TelsaServer : ServiceBase
    {
        /// <summary>
        /// Framework access object, created in the database-task state after the connection string
        /// may have switched to the TelsaSqlUser login. It is null before then, and eStartProject
        /// reads rows through it.
        /// </summary>
        private clsTelsaFramWork m_DB;
        /// <summary>
        /// Static and shared by every method. It is created in OnStart and closed last in OnStop,
        /// so nothing should write to it after OnStop finishes.
        /// </summary>
        public static clsLog m_LogFile;
        /// <summary>
        /// Thread that runs DoWork. It is aborted in OnStop because some of its steps never check
        /// m_bContinue.
        /// </summary>
        private Thread m_thWork;
        /// <summary>
        /// Loop flag for DoWork and for the one-second sleep loops. OnStop clears it so those loops
        /// end within about a second.
        /// </summary>
        private bool m_bContinue = true;
        private clsUDPReceiver m_udpReceiver;
        private clsUDPSender m_udpSender;
        /// <summary>
        /// Current step of the DoWork state machine. Only DoWork changes it after OnStart resets
        /// it.
        /// </summary>
        private eServiceStatus m_eServiceStatus = eServiceStatus.eStart;
        private LanriLio.CProjectPresentation m_ProjectPresentation = new LanriLio.CProjectPresentation();
        /// <summary>
        /// Empty until GetConnectionString succeeds. DoElriRixDBWork may replace it with the
        /// TelsaSqlUser form. The TCP and UDP handlers read it at any time and send its encrypted
        /// form, so a request made before startup finishes gets the empty or earlier value.
        /// </summary>
        private string m_strElriRixConnectionString = "";
        /// <summary>
        /// Set by the license check and finish states. CheckProject reads it before it restarts
        /// stopped projects.
        /// </summary>
        private bool m_bHasLisecne = false;
        /// <summary>
        /// Processes started by ExecuteProcess. The list is cleared at each eStartProject, iterated
        /// by the TCP commands, by the license-loss branch and by OnStop, and it holds only the
        /// projects that passed their enable check.
        /// </summary>
        private List<clsProcess> m_qProjects = new List<clsProcess>();
        private System.ComponentModel.IContainer components = null;
        /// <summary>
        /// Result of GetVesion: e_7 when the TelsaFrameWork table exists in ElriRix, e_6 when the
        /// query runs but the table is missing, e_None when the query fails or returns no rows.
        /// </summary>
        private enum eVersion
        {
            e_None = 0,
            e_6 = 6,
            e_7 = 7
        }
        /// <summary>
        /// Parsed by ScriptMustBeExecuted from the second line of the "update" file next to the
        /// executable. "0" or an unreadable file gives eCreateImport, "2" gives eCreate, and any
        /// other value gives eNone, which skips the database work.
        /// </summary>
        private enum eScriptStatus
        {
            eCreateImport = 0, //created database and must be imported it 
            eNone = 1, //nothing
            eCreate = 2 //created database but can not be imported it  
        }
        /// <summary>
        /// Steps of DoWork in order. Each pass through the loop runs one step. eFinish can send the
        /// machine back to eCheckLicsence when the license fails, and eCheckLicsence then leads to
        /// eStartProject again.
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
        public TelsaServer()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Resets the state to eStart and the loop flag, so a stop followed by a start runs the
        /// whole startup sequence again. The log is created and the TCP handler attached before the
        /// worker thread starts, because DoWork logs on its first pass.
        /// </summary>
        protected override void OnStart(string[] args)
        {
            m_eServiceStatus = eServiceStatus.eStart;
            m_bContinue = true;
            m_LogFile = new clsLog("TelsaServer", true, 2000);
            m_LogFile.m_eventTcpReceived += new clsLog.TcpReceivedHandler(m_TcpServer_Rec);
            m_LogFile.AddReportLog("Starting ...");
            m_ProjectPresentation.ProjectStatus(m_LogFile, LanriLio.CProjectPresentation.eProjects.eTelsaServer, LanriLio.CProjectPresentation.eProjectStatus.eRun);
            m_thWork = new Thread(new ThreadStart(DoWork));
            m_LogFile.AddReportLog("The main Thread is starting ...");
            m_thWork.Start();

            // Listens on port 2050. The UDP receiver starts after the worker thread, so a
            // discovery message can arrive while m_strElriRixConnectionString is still empty.
            // Replies go out through the sender created on the next line.
            m_udpReceiver = new clsUDPReceiver(2050);
            m_udpReceiver.m_eventReceived += new clsUDPReceiver.RecHandler(m_udpReceiver_Rec);
            m_udpReceiver.Start();
            m_udpSender = new clsUDPSender(2000);
            
        }

        /// <summary>
        /// Reports the stopped status, clears m_bContinue so sleeping loops exit, then stops the
        /// UDP receiver and every process. Each Stop has its own try, so one failing project does
        /// not keep the others running. The outer catch covers a failure of the receiver's Stop.
        /// </summary>
        protected override void OnStop()
        {
            m_ProjectPresentation.ProjectStatus(m_LogFile, LanriLio.CProjectPresentation.eProjects.eTelsaServer, LanriLio.CProjectPresentation.eProjectStatus.eNone);

            m_bContinue = false;
            try
            {
                m_udpReceiver.Stop();

                for (int i = 0; i < m_qProjects.Count; i++)
                {
                    try
                    {
                        m_qProjects[i].Stop();
                    }
                    catch { }
                }
            }
            catch (Exception exc)
            {
                m_LogFile.AddExceptionLog(exc.Message);
            }
            // Abort ends the worker even when it is inside a step that does not poll m_bContinue,
            // such as the connection-string retry loop or a SQL call. The log is closed only after
            // this.
            m_thWork.Abort();
            m_LogFile.Close();
        }
        
        /// <summary>
        /// Handles one text command from a TCP client, but only while the client is in the eConnect
        /// state. The query commands "?", "ConnectionString?", "ProjectList?" and "MachineCode?"
        /// must match exactly, ignoring case. Start, stop and restart are found by substring and
        /// then matched against project names by substring, so one command can act on several
        /// projects.
        /// </summary>
        private void m_TcpServer_Rec(BRIREVEL.clsAcceptableClient c, string strMsg)
        {
            m_LogFile.AddReportLog("TCP Received : " + strMsg);
            if (c.m_State == BRIREVEL.clsAcceptableClient.eClientState.eConnect)
            {
                // Sends the help text line by line, and logs each line as sent with the same extra
                // arguments used for every sent message below.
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
                    // The connection string leaves the service only in the form produced by
                    // clsStringCipher.Encrypt. It is encrypted twice, once for the reply and once
                    // for the log line.
                    c.SendMsg("ConnectionString : " + clsStringCipher.Encrypt(m_strElriRixConnectionString, "CIPHER_KEY_PLACEHOLDER"));
                    m_LogFile.AddReportLog("TCP Sent : ConnectionString : " + clsStringCipher.Encrypt(m_strElriRixConnectionString, "CIPHER_KEY_PLACEHOLDER"), 0, 3);
                }
                else if (strMsg.ToLower() == "projectlist?")
                {
                    // Sends a count line first, then one line per project in list order, as index
                    // and name. For example, two projects give "ProjectList : 2 project" followed
                    // by lines for indexes 0 and 1.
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
                    // Replies with the code from CodeGenerator.GeneratedCode. The code is
                    // generated a second time for the log entry.
                    c.SendMsg(CodeGenerator.GeneratedCode());
                    m_LogFile.AddReportLog("TCP Sent : " + CodeGenerator.GeneratedCode(), 0, 3);
                }
                else if (strMsg.ToLower().Contains("start:") 
                    && !strMsg.ToLower().Contains("restart:"))
                {
                    bool bF = false;
                    // Removes the prefix and every "!" from the lowercased message, then trims it.
                    // For example, "Start:Valva!" becomes "valva". An empty name, as in "Start:!",
                    // matches every project because every string contains the empty string.
                    string strProjectName = strMsg.ToLower().Replace("start:", "").Replace("!", "").Trim();
                    for (int i = 0; i < m_qProjects.Count; i++)
                    {
                        if (m_qProjects[i].GetName().ToLower().Contains(strProjectName.ToLower()))
                        {
                            bF = true;
                            m_qProjects[i].Start();
                        }
                    }
                    // The client gets a reply only when no project matched. Successful starts send
                    // nothing back.
                    if (!bF)
                    {
                        c.SendMsg("Your project name is not in my list.");
                        m_LogFile.AddReportLog("TCP Sent : Your project name is not in my list.", 0, 3);
                    }
                }
                else if(strMsg.ToLower().Contains("stop:"))
                {
                    bool bF = false;
                    string strProjectName = strMsg.ToLower().Replace("stop:", "").Replace("!", "").Trim();
                    for(int i = 0; i < m_qProjects.Count; i++)
                    {
                        if (m_qProjects[i].GetName().ToLower().Contains(strProjectName.ToLower()))
                        {
                            bF = true;
                            m_qProjects[i].Stop();
                        }
                    }
                    if (!bF)
                    {
                        c.SendMsg("Your project name is not in my list.");
                        m_LogFile.AddReportLog("TCP Sent : Your project name is not in my list.", 0, 3);
                    }
                }
                else if(strMsg.ToLower().Contains("restart:"))
                {
                    bool bF = false;
                    string strProjectName = strMsg.ToLower().Replace("restart:", "").Replace("!", "").Trim();
                    for (int i = 0; i < m_qProjects.Count; i++)
                    {
                        if (m_qProjects[i].GetName().ToLower().Contains(strProjectName.ToLower()))
                        {
                            bF = true;
                            m_qProjects[i].Restart();
                        }
                    }
                    if (!bF)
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
        /// Replies only to the exact, case-sensitive text "GetTelsaServer!". It reads a stored
        /// string setting with the current connection string and sends "TelsaServer:" + machine
        /// name + "***" + that setting + "***" + the encrypted connection string, so receivers can
        /// split the reply on "***".
        /// </summary>
        private void m_udpReceiver_Rec(string strRec)
        {
            if(strRec == "GetTelsaServer!")
            {
                clsGeneralSetting gSetting = new clsGeneralSetting(m_strElriRixConnectionString);
                string strIP = gSetting.GetStrValue_WithoutEncription("cde031ae-73eb-4968-932b-df12a345266a", 1);
                m_udpSender.Send("TelsaServer:" +  Environment.MachineName + "***" + strIP + "***" + clsStringCipher.Encrypt(m_strElriRixConnectionString, "CIPHER_KEY_PLACEHOLDER"));
            }
        }


        /// <summary>
        /// Keeps only the file with the latest LastWriteTime in the directory and deletes all
        /// others, comparing by file name. For example, with 03_10.bak, 03_11.bak and 04_09.bak,
        /// where 04_09 was written last, only 04_09.bak remains. A missing or empty directory is
        /// left alone.
        /// </summary>
        private void ManageBackupFile(string strDirectory)
        {
            try
            {
                if (Directory.Exists(strDirectory))
                {
                    DirectoryInfo di = new DirectoryInfo(strDirectory);
                    int iCount = Directory.GetFiles(strDirectory).Length;
                    m_LogFile.AddReportLog(strDirectory + " has " + iCount.ToString());
                    if (iCount > 0)
                    {
                        FileInfo fileToKeep = di.GetFiles()
                                            .OrderByDescending(f => f.LastWriteTime)
                                            .First();

                        FileInfo[] files = di.GetFiles();
                        foreach (FileInfo fi in files)
                        {
                            if (fi.Name != fileToKeep.Name)
                            {
                                File.Delete(fi.FullName);
                            }
                        }
                    }
                }
            }
            catch (Exception exc)
            {
                m_LogFile.AddExceptionLog(exc.Message);
            }
        }

        /// <summary>
        /// Builds the folder for the month before now. Month 1 wraps to 12 of the previous year, so
        /// a call in month 1 of year Y gives main + "Y-1\12\". The year is padded to four digits
        /// and the month to two. The main directory must already end in a backslash.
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
                iMonth--;
            return strMainDirectory + iYear.ToString("0000") + "\\" + iMonth.ToString("00") + "\\";
        }
        
        /// <summary>
        /// Backs up ElriRix into &lt;database dir&gt;Backup\yyyy\MM\ under the name dd_HH.bak, and
        /// does so only when that file does not exist yet, so at most one backup is made per day
        /// and hour. Before each backup it prunes this month's and last month's folders down to
        /// their newest file. After a run the current folder therefore holds the previous newest
        /// backup plus the new one.
        /// </summary>
        private void DoBackup()
        {
            string strMainDirectory = GetDatabaseDirectory() + "Backup\\";
            m_LogFile.AddReportLog("Main Dir for Backup : " + strMainDirectory);
            try
            {
                try
                {
                    string strCurrentDirectory = strMainDirectory + DateTime.Now.Year.ToString("0000") + @"\" + DateTime.Now.Month.ToString("00") + @"\";
                    if (!Directory.Exists(strCurrentDirectory))
                    {
                        Directory.CreateDirectory(strCurrentDirectory);
                        m_LogFile.AddReportLog("Create the Backup Dir : " + strCurrentDirectory);
                    }
                    // Day and hour, each padded to two digits. Day 5 at hour 9 gives "05_09", and
                    // the backup is looked up as "05_09.bak".
                    string strFile = DateTime.Now.Day.ToString("00") + "_" + DateTime.Now.Hour.ToString("00");
                    if (File.Exists(strCurrentDirectory + strFile + ".bak"))
                    {
                    }
                    else
                    {
                        m_LogFile.AddReportLog("Current Dir for Backup : " + strCurrentDirectory);
                        m_LogFile.AddReportLog("The file is not existed, " + strCurrentDirectory + strFile + ".bak");
                        ManageBackupFile(strCurrentDirectory);
                        ManageBackupFile(GetBackupDirectoryOfLastMonth(strMainDirectory));
                        // The generated backup script may span several lines. Line breaks are
                        // replaced with spaces before logging so the script stays on one log line.
                        string strScirpt = BRADATEC.clsGenerateScript.GenerateBackupDatabaseScript("ElriRix", strCurrentDirectory, strFile);
                        m_LogFile.AddReportLog("Backup script : " + strScirpt.Replace("\r\n", "   "));
                        string strError = "";
                        if (BRADATEC.clsGeneralTools.ExecuteCommand(m_strElriRixConnectionString, strScirpt, ref strError, ""))
                        {
                            m_LogFile.AddReportLog("Backup database : " + strFile);
                        }
                        else
                        {
                            m_LogFile.AddExceptionLog("Backup database : " + strFile + ", " + strError);
                        }
                    }
                }
                catch (Exception exc)
                {
                    m_LogFile.AddExceptionLog(exc.Message);
                }
            }
            catch (Exception exc)
            {
                m_LogFile.AddExceptionLog(exc.Message);
            }
        }

        /// <summary>
        /// Runs one state step per pass until m_bContinue is cleared. Any exception is logged and
        /// the state is left unchanged, so the failed step runs again on the next pass. Only the
        /// license-failure, finish and retry loops inside the steps add delays.
        /// </summary>
        private void DoWork()
        {
            while(m_bContinue)
            {
                try
                {
                    switch (m_eServiceStatus)
                    {
                        case eServiceStatus.eStart:
                            m_LogFile.AddReportLog("STATE --> Start");
                            m_eServiceStatus = eServiceStatus.eGetConnectionString;
                            break;
                        // GetConnectionString blocks until a saved string can reach the server.
                        // The string is saved back to the XML settings and the state moves on only
                        // when it is non-empty.
                        case eServiceStatus.eGetConnectionString:
                            m_LogFile.AddReportLog("STATE --> GetConnectionString");
                            m_strElriRixConnectionString = GetConnectionString();
                            if (m_strElriRixConnectionString.Length > 0)
                            {
                                SetLastConnectionString(m_strElriRixConnectionString);
                                m_LogFile.AddReportLog("SetLastConnection String In tblGeneralSetting.xml : " + HideConnectionPassword(m_strElriRixConnectionString));
                                m_eServiceStatus = eServiceStatus.eDodatabaseTask;
                            }
                            break;
                        case eServiceStatus.eDodatabaseTask:
                            m_LogFile.AddReportLog("STATE --> DatabaseTask");
                            // DoElriRixDBWork returns true whenever it finishes without throwing,
                            // so this step advances unless an exception escapes.
                            if(DoElriRixDBWork())
                            {
                                m_LogFile.AddReportLog("Finish database task.");
                                // Created only now because DoElriRixDBWork may have just switched
                                // m_strElriRixConnectionString to the TelsaSqlUser login.
                                m_DB = new clsTelsaFramWork(m_strElriRixConnectionString);
                                // If SetTelsaServerName throws, for example when the stored name
                                // cannot be resolved, control jumps to the catch below before the
                                // state changes, and this whole database-task step repeats.
                                SetTelsaServerName(m_strElriRixConnectionString);
                                CleareCache();

                                // Both connection managers are started as local objects. Nothing
                                // in this class keeps a reference to them.
                                TFCustomerAcceptance.clsLocalConnectionManager localConnection = new TFCustomerAcceptance.clsLocalConnectionManager(m_strElriRixConnectionString);
                                localConnection.StartTask();
                                TFCustomerAcceptance.clsRemoteConnectionManager remoteConn = new TFCustomerAcceptance.clsRemoteConnectionManager(m_strElriRixConnectionString);
                                remoteConn.StartTask();

                                m_eServiceStatus = eServiceStatus.eCheckLicsence;
                            }
                            break;
                        case eServiceStatus.eCheckLicsence:
                            m_LogFile.AddReportLog("STATE --> CheckLicense");
                            int iAllCH = GetAllChannelCount();
                            // A channel count of 0 passes without calling CheckVer8Plus, because
                            // || short-circuits. On success the license code is written to lic.txt
                            // next to the executable, deleting any old copy first.
                            if (iAllCH == 0 || TFLicenceGeneralTools.clsCheck.CheckVer8Plus(m_strElriRixConnectionString, false, iAllCH))
                            {
                                m_bHasLisecne = true;
                                m_LogFile.AddReportLog("License Version 8 is OK");
                                if (File.Exists(GetTarget() + "lic.txt"))
                                {
                                    File.Delete(GetTarget() + "lic.txt");
                                }
                                StreamWriter qSW = new StreamWriter(GetTarget() + "lic.txt");
                                qSW.WriteLine(TFLicenceGeneralTools.clsCheck.GetLicenceCode(m_strElriRixConnectionString));
                                qSW.Close();

                                m_eServiceStatus = eServiceStatus.eStartProject;
                            }
                            else
                            {
                                m_bHasLisecne = false;
                                m_LogFile.AddReportLog("No License Version 8!");
                                // Waits 10 × 500 ms, five seconds in total, and stays in this
                                // state, so the license is checked again on the next pass.
                                for (int i = 0; i < 10; i++)
                                {
                                    Thread.Sleep(500);
                                }
                            }
                            break;
                        case eServiceStatus.eStartProject:
                            m_LogFile.AddReportLog("STATE --> StartProjects");
                            // Clearing here keeps the list from growing when the machine comes
                            // back to this state after a license loss. The old entries were
                            // already stopped in eFinish.
                            m_qProjects.Clear();
                            List<clsSharedColumnTelsaFrameWork_CacheRow> qProjects = GetSubserviceExe();
                            List<clsSharedColumnTelsaFrameWork_CacheRow> qTempProjects = qProjects.ToList();
                            m_LogFile.AddReportLog("Get project names from DB");
                            
                            int i_2 = 0;
                            try
                            {
                                i_2 = qProjects.Count();
                                m_LogFile.AddReportLog("Number of project = " + i_2);
                            }
                            catch(Exception exc)
                            {
                                m_LogFile.AddExceptionLog(exc.Message);
                            }

                            try
                            {
                                // Each row id is looked up in TelsaFrameWork, and its m_strData is
                                // used as the executable file name. Rows flagged m_bNoActive are
                                // skipped. A failure for one project is logged and the loop
                                // continues with the next one.
                                for (int i = 0; i < qProjects.Count(); i++)
                                {
                                    clsTelsaFramWork.clsRow qTableRow = new clsTelsaFramWork.clsRow();
                                    string strError = "";
                                    qTableRow = m_DB.GetRow("TelsaFrameWork", qTempProjects[i].m_strId, ref strError);
                                    m_LogFile.AddReportLog(i.ToString() + "-" + qTableRow.m_strData + " : ");
                                    try
                                    {
                                        if (!qTableRow.m_bNoActive)
                                        {
                                            ExecuteProcess(qTableRow.m_strData);
                                        }
                                    }
                                    catch (Exception ex_2)
                                    {
                                        m_LogFile.AddExceptionLog("start Project " + GetTarget() + qTableRow.m_strData + ". ex: " + ex_2.Message);
                                    }
                                }
                                // Reached once the loop completes, even if individual projects
                                // failed. An exception from GetRow itself lands in the outer
                                // catch, leaves the state unchanged, and makes the whole step,
                                // including the list clear, run again.
                                m_eServiceStatus = eServiceStatus.eFinish;
                            }
                            catch(Exception exc)
                            {
                                m_LogFile.AddExceptionLog("Start dll. ex: " + exc.Message);
                            }
                            break;
                        case eServiceStatus.eFinish:
                            m_LogFile.AddReportLog("STATE --> Finish");
                            // Sleeps up to 3600 one-second steps, about an hour, and stops early
                            // when the service is stopped. The license is rechecked only after
                            // that.
                            for (int i = 0; i < 3600 && m_bContinue ; i++ )
                            {
                                Thread.Sleep(1000);
                            }
                            m_LogFile.AddReportLog("Check License Version8!");
                            int iR8AllCh = GetAllChannelCount();
                            // Unlike the check state, a channel count of 0 is passed to
                            // CheckVer8Plus here rather than accepted directly. On failure every
                            // process is stopped and the machine returns to eCheckLicsence, which
                            // restarts them through eStartProject once the license is valid again.
                            if (!TFLicenceGeneralTools.clsCheck.CheckVer8Plus(m_strElriRixConnectionString, false, iR8AllCh))
                            {
                                m_bHasLisecne = false;
                                m_LogFile.AddReportLog("No License Version8!");

                                for (int i = 0; i < m_qProjects.Count; i++)
                                {
                                    if (m_qProjects[i].Stop())
                                    {
                                        m_LogFile.AddSuccessfullyLog("Stop " + m_qProjects[i].GetName());
                                    }
                                }
                                m_eServiceStatus = eServiceStatus.eCheckLicsence;
                            }
                            else
                            {
                                m_bHasLisecne = true;
                                m_LogFile.AddReportLog("License Version8 Is OK!");
                            }
                            // The SQL service check and the backup run after every hourly wait,
                            // whether or not the license passed. On success the state stays
                            // eFinish, so the next pass waits another hour.
                            CheckSqlService();
                            DoBackup();
                            break;
                    }
                }
                catch (Exception exc)
                {
                    m_LogFile.AddExceptionLog(exc.Message);
                }
            }
            
        }
        
        /// <summary>
        /// Every 30 seconds, while the license flag is set, starts each listed project whose IsRun
        /// is false and logs whether Start succeeded. The wait is done in one-second steps so a
        /// stop request ends it quickly.
        /// </summary>
        private void CheckProject()
        {
            while (m_bContinue)
            {
                if (m_bHasLisecne)
                {
                    m_LogFile.AddReportLog("CheckProject");
                    for (int i = 0; i < m_qProjects.Count; i++)
                    {
                        if (!m_qProjects[i].IsRun())
                        {
                            m_LogFile.AddReportLog(m_qProjects[i].GetName() + " was stopped");
                            if (m_qProjects[i].Start())
                            {
                                m_LogFile.AddReportLog(m_qProjects[i].GetName() + " is started");
                            }
                            else
                            {
                                m_LogFile.AddErrorLog(m_qProjects[i].GetName() + " can not start");
                            }
                        }
                    }
                }
                for (int i = 0; i < 30 && m_bContinue; i++ )
                    Thread.Sleep(1000);
            }
        }

        /// <summary>
        /// Deletes every row of the TF cache table through clsTFCache, using the current connection
        /// string. Success or the returned error text is logged.
        /// </summary>
        private void CleareCache()
        {
            DraleDor.clsTFCache TFCache = new DraleDor.clsTFCache(m_strElriRixConnectionString);
            string strError = "";
            if (TFCache.DeletAllInTF_TFCache(ref strError))
            {
                m_LogFile.AddReportLog("Cleare Cache Tbl");
            }
            else
            {
                m_LogFile.AddExceptionLog("Cleare Cache Tbl, " + strError);
            }
        }
        /// <summary>
        /// Reads the "update" file next to the executable. The first line is an id that is ignored
        /// here, and the second has the form "Script:N". For example, "Script:2" gives eCreate. A
        /// missing file, a missing second line or a line with no colon throws, and the catch turns
        /// that into eCreateImport, so a fresh install runs the full create and import.
        /// </summary>
        private eScriptStatus ScriptMustBeExecuted()
        {
            try
            {
                StreamReader qSR = new System.IO.StreamReader(GetTarget() + "update");
                string strID = qSR.ReadLine();
                string strScriptStatus = qSR.ReadLine();
                string[] qScriptStatus = strScriptStatus.Split(':');
                qSR.Close();
                if (qScriptStatus[1] == "0")
                {
                    return eScriptStatus.eCreateImport;
                }
                else if (qScriptStatus[1] == "2")
                {
                    return eScriptStatus.eCreate;
                }
                else
                {
                    return eScriptStatus.eNone;
                }
            }
            catch
            {
                return eScriptStatus.eCreateImport;
            }
        }
        /// <summary>
        /// Rewrites the "update" file with its first line unchanged and the second set to
        /// "Script:1", so the next ScriptMustBeExecuted returns eNone and the database work is
        /// skipped. If the file is missing, the exception is swallowed and nothing is written, so
        /// the work runs again on the next start.
        /// </summary>
        private void ScriptIsExecuted()
        {
            try
            {
                StreamReader qSR = new System.IO.StreamReader(GetTarget() + "update");
                string strID = qSR.ReadLine();
                qSR.Close();
                string strScriptStatus = "Script:1";
                File.Delete(GetTarget() + "update");
                StreamWriter qSW = new System.IO.StreamWriter(GetTarget() + "update");
                qSW.WriteLine(strID);
                qSW.WriteLine(strScriptStatus);
                qSW.Close();
            }
            catch
            {
            }
        }
        /// <summary>
        /// Starts one subservice executable. The last four characters, such as ".exe", are cut off
        /// to get the process name. Running processes with that name are killed first, so only the
        /// instance started here remains. Some projects are then gated by a stored integer setting;
        /// the others are always enabled.
        /// </summary>
        private void ExecuteProcess(string strProject)
        {
            try
            {
                // A name shorter than four characters makes Substring throw. The outer catch logs
                // this and the project is not started.
                string strProjectNameWithoutExe = strProject.Substring(0, strProject.Length - 4);
                IEnumerable<Process> existingProcesses = Process.GetProcesses().Where(pr => pr.ProcessName == strProjectNameWithoutExe);
                foreach (Process proc in existingProcesses)
                {
                    m_LogFile.AddReportLog(proc.ProcessName + " was existed so it is killed.");
                    proc.Kill();
                }

                clsGeneralSetting qS = new clsGeneralSetting(m_strElriRixConnectionString);
                bool bEnable = false;
                // Case-sensitive prefix checks. For each listed prefix the project runs only when
                // its setting reads exactly 1; any other value, such as 0 or 2, disables it.
                if (strProject.StartsWith("QuateDor"))
                {
                    int iValue = qS.GetIntValue("45ba92ea-d2fd-4b8d-95db-2e11cad13573", 1);
                    bEnable = iValue == 1;
                }
                else if (strProject.StartsWith("ValvaFen"))
                {
                    int iValue = qS.GetIntValue("cec5f7b1-ea42-4368-8be4-f04c6c2f1edb", 1);
                    bEnable = iValue == 1;
                }
                else if (strProject.StartsWith("TelsaOfflineCartable"))
                {
                    int iValue = qS.GetIntValue("c4f7c5b6-46f0-46c8-aa95-55d81db01bca", 1);
                    bEnable = iValue == 1;
                }
                else if (strProject.StartsWith("BelteLix"))
                {
                    int iValue = qS.GetIntValue("807ad32a-f6d6-46ce-9e95-be7142fbb4ff", 1);
                    bEnable = iValue == 1;
                }
                else if (strProject.StartsWith("AlbeRex"))
                {
                    int iValue = qS.GetIntValue("1d25a224-a915-408b-bb08-deb2b5aa1cd8", 1);
                    bEnable = iValue == 1;
                }
                else
                {
                    bEnable = true;
                }
                m_LogFile.AddReportLog(strProject + " enable = " + bEnable.ToString());
                if (bEnable)
                {
                    try
                    {
                        // The process is added to m_qProjects before Start. If Start throws, the
                        // entry stays in the list, so TCP commands and CheckProject can still
                        // reach it. If the constructor throws, nothing is added.
                        clsProcess qProcess = new clsProcess(strProject, m_strElriRixConnectionString);
                        m_qProjects.Add(qProcess);
                        qProcess.Start();
                        m_LogFile.AddReportLog(strProject + " is started");
                    }
                    catch (Exception exc)
                    {
                        m_LogFile.AddReportLog(strProject + ", exception : " + exc.Message);
                    }
                }
                // A 100 ms pause between launches, taken whether or not the project was enabled.
                Thread.Sleep(100);
            }
            catch (Exception exc)
            {
                m_LogFile.AddExceptionLog("Run the Project " + strProject + ". ex: " + exc.Message);
            }
                        
        }

        /// <summary>
        /// Stops the named service and waits for it to stop, then starts it with whatever time is
        /// left. For example, with 15000 ms and a stop that took 4000 ms, the start wait gets 11000
        /// ms. If either wait runs past its limit, WaitForStatus throws and the caller must handle
        /// it.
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
        /// Sets LoginMode under the default SQL Server instance's registry key to 2 when it
        /// differs, then restarts the MSSQLSERVER service so the value is read again. A missing key
        /// or value throws and is logged.
        /// </summary>
        private void SetSQL_WindowsMode()
        {
            try
            {
                //HKEY_LOCAL_MACHINE\Software\Microsoft\MSSQLServer\MSSQLServer\LoginMode

                Microsoft.Win32.RegistryKey qSQL_WindowsMode = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(@"Software\Microsoft\MSSQLServer\MSSQLServer", true);
                if ((int)qSQL_WindowsMode.GetValue("LoginMode") != (int)2)
                {
                    qSQL_WindowsMode.SetValue("LoginMode", 2, Microsoft.Win32.RegistryValueKind.DWord);
                    RestartService("MSSQLSERVER", 15000);
                }
                qSQL_WindowsMode.Close();
                m_LogFile.AddSuccessfullyLog("Set Sql and Windows mode");
            }
            catch (Exception exc)
            {
                m_LogFile.AddExceptionLog(exc.Message);
            }
        }

        /// <summary>
        /// Directory of the running assembly, always ending in a backslash when it is non-empty.
        /// The update file, lic.txt, the Scripts folder and the Xml folder are all resolved against
        /// it.
        /// </summary>
        private string GetTarget()
        {
            Assembly exeAssembly;
            string strExeFilePath;
            exeAssembly = Assembly.GetExecutingAssembly();
            strExeFilePath = Path.GetDirectoryName(exeAssembly.Location);
            if (strExeFilePath.Length > 0)
            {
                if (!strExeFilePath.EndsWith(@"\"))
                {
                    strExeFilePath += @"\";
                }
            }
            return strExeFilePath;
        }

        /// <summary>
        /// Runs a single framework command that lists the active child rows of one fixed parent
        /// row, sorted descending by sort order and without link info. eStartProject uses the
        /// m_strId of each row to fetch its details.
        /// </summary>
        private List<clsSharedColumnTelsaFrameWork_CacheRow> GetSubserviceExe()
        {
            MainClass qFramWork = new MainClass(m_strElriRixConnectionString);
            Collection<sTelsaFrameWorkInputs> Inputs = new Collection<sTelsaFrameWorkInputs>();
            Inputs.Add(new sTelsaFrameWorkInputs(eCommandType.eGetTableAllRowsByParentRow_Active_OrderBySortDesc_WithoutLinkInfo, "d84c0025-1008-4a22-80f7-dcea552f78d3", ""));
            List<clsSharedColumnTelsaFrameWork_CacheRow> qtblRows = qFramWork.MainFunc(Inputs, null);
            qFramWork.Close();
            return qtblRows;
        }

        /// <summary>
        /// Returns the id of the parent row of strId, found through a fixed relation id. An empty
        /// result makes qRow[0] throw, and then the framework object is not closed.
        /// </summary>
        private string GetProjectOfSubService(string strId)
        {
            MainClass qFramWork = new MainClass(m_strElriRixConnectionString);
            Collection<sTelsaFrameWorkInputs> Inputs = new Collection<sTelsaFrameWorkInputs>();
            Inputs.Add(new sTelsaFrameWorkInputs(eCommandType.eGetParentRowWithoutLinkInfo, strId, "9991d7d0-80f5-4433-890a-30bcaa1fc5f9"));
            List<clsSharedColumnTelsaFrameWork_CacheRow> qdtParent = qFramWork.MainFunc(Inputs, null);
            List<clsSharedColumnTelsaFrameWork_CacheRow> qRow = qdtParent.ToList();
            string strProjectId = qRow[0].m_strId;
            qFramWork.Close();
            return strProjectId;
        }
        
        /// <summary>
        /// Goes one folder above the executable's directory and appends "TelsaDB\". For example,
        /// X\Bin\ becomes X\TelsaDB\. The folder is created if it is missing.
        /// </summary>
        private string GetDatabaseDirectory()
        {
            string strPath = GetTarget();
            if (strPath.EndsWith(@"\"))
            {
                strPath = strPath.Substring(0, strPath.Length - 1);
            }
            string strDatabasePath = strPath.Substring(0, strPath.LastIndexOfAny(new[] { '\\', '/' })) + @"\" + "TelsaDB" + @"\";
            if (!Directory.Exists(strDatabasePath))
            {
                Directory.CreateDirectory(strDatabasePath);
            }
            return strDatabasePath;
        }

        /// <summary>
        /// Runs only when the update file asks for it. The order is: attach the database files if
        /// ElriRix cannot be opened, drop ElriRix if its registered file is gone, read the schema
        /// version, run the creation script, add the SQL login, switch to that login when it
        /// connects, import XML data for eCreateImport, mark the script as done, and add the
        /// conversion alarms for version 6. Individual failures are logged but do not stop the
        /// sequence.
        /// </summary>
        private bool DoElriRixDBWork()
        {
            string strDatabaseDirectory = GetDatabaseDirectory();
            eScriptStatus eScript = ScriptMustBeExecuted();
            if (eScript != eScriptStatus.eNone)
            {
                // ElriRixIsExist uses the current string, which still holds the saved catalog. Any
                // open failure, including an unreachable server, leads to an attach attempt.
                if(!ElriRixIsExist())
                {
                    AttachElriRixDatabase(strDatabaseDirectory);
                }

                if(ElriRixIsSuspected())
                {
                    DeleteElriRix();
                }

                // The version is read before CreateElriRixDatabase runs the table script.
                eVersion eV = GetVesion();
                switch(eV)
                {
                    case eVersion.e_None:
                        {
                            m_LogFile.AddReportLog("No Database No Version");
                        }break;
                    case eVersion.e_6:
                        {
                            m_LogFile.AddReportLog("Version 6");
                            m_LogFile.AddReportLog("It must be coverted to Version 7");
                            ConvertVer6TO7();

                        }break;
                    case eVersion.e_7:
                        {
                            m_LogFile.AddReportLog("Version 7");
                        }break;
                }
                
                CreateElriRixDatabase(strDatabaseDirectory);
                m_LogFile.AddReportLog("Now ElriRix Database with all tables are existed.");
                AddUserTelsaToSql();
                m_LogFile.AddReportLog("Now TelsaUserSQL is Existed ");
                string strAppConnectionString = ConvertConnectionStringToSQLUser();
                m_LogFile.AddReportLog("Change ConnectionString to TelsaSqlUser");
                // The switch happens only when the new login actually opens a connection.
                // Otherwise the earlier connection string stays in use and is not saved again.
                if (TestConnection(strAppConnectionString))
                {
                    m_strElriRixConnectionString = strAppConnectionString;
                    SetLastConnectionString(m_strElriRixConnectionString);
                    m_LogFile.AddReportLog("Open TelsaSqlUser ConnectionString");
                }

                Thread.Sleep(1000);
                // eCreate runs the same creation steps as eCreateImport but skips the XML import.
                if (eScript == eScriptStatus.eCreateImport)
                {
                    ImportDataOFElriRixDatabase();
                }
                // Marks the work as done even if some steps above only logged errors, so they are
                // not retried on the next start.
                ScriptIsExecuted();
                if(eV == eVersion.e_6)
                {
                    m_LogFile.AddReportLog("It was Version 6 so create some alarm for user to conver ver6 to ver7");
                    AlarmForConvert6TO7();
                }
            }
            return true;
        }

        /// <summary>
        /// The query returns 1 when ElriRix has a table named TelsaFrameWork, otherwise 0. 1 maps
        /// to e_7 and 0 to e_6. A failed query or an empty result gives e_None.
        /// </summary>
        private eVersion GetVesion()
        {
            string strError = "";
            string strScript = "select case when exists((select '['+SCHEMA_NAME(schema_id)+'].['+name+']' As name FROM [ElriRix].sys.tables WHERE name = 'TelsaFrameWork')) then 1 else 0 end";
            DataTable qTable = new DataTable();
            if (BRADATEC.clsGeneralTools.FillDataTable(m_strElriRixConnectionString, strScript, ref qTable, ref strError))
            {
                if(qTable.Rows.Count == 0)
                {
                    m_LogFile.AddErrorLog("Check Version of Database");
                    return eVersion.e_None;
                }
                else
                {
                    if(Convert.ToInt32(qTable.Rows[0][0].ToString()) == 1)
                    {
                        return eVersion.e_7;
                    }
                    else
                    {
                        return eVersion.e_6;
                    }
                }
            }
            else
            {
                m_LogFile.AddExceptionLog(strError);
                return eVersion.e_None;
            }
        }

        /// <summary>
        /// Runs three CydaTo steps in turn: delete users, drop constraints on CompanyPerson, rename
        /// CompanyPerson. Each step runs even if the previous one failed. strError is cleared after
        /// each failure so the next message does not repeat it. The result is true only when all
        /// three succeed.
        /// </summary>
        private bool ConvertVer6TO7()
        {
            string strError = "";
            bool bResult = true;

            CydaTo.clsMain qMain = new CydaTo.clsMain(m_strElriRixConnectionString);
            bool bRes = qMain.DeleteAllUsersFromUserTbl(ref strError);
            if (bRes)
            {
                m_LogFile.AddSuccessfullyLog("Delete all users from User table");
            }
            else
            {
                m_LogFile.AddExceptionLog(strError);
                strError = "";
            }
            bResult &= bRes;

            bRes = qMain.DeleteAllConstraintFromCompanyPersonTbl(ref strError);
            if (bRes)
            {
                m_LogFile.AddSuccessfullyLog("Delete all Constraint from CompanyPerson table");
            }
            else
            {
                m_LogFile.AddExceptionLog(strError);
                strError = "";
            }
            bResult &= bRes;

            bRes = qMain.RenameCompanyPersonTbl(ref strError);
            if (bRes)
            {
                m_LogFile.AddSuccessfullyLog("Rename CompanyPerson table");
            }
            else
            {
                m_LogFile.AddExceptionLog(strError);
                strError = "";
            }
            bResult &= bRes;

            return bResult;
        }

        /// <summary>
        /// Adds two alarms through TelsaAlarm. They share their first two ids and differ in message
        /// text and trailing id, one for the phone book and one for the call-center settings, as
        /// the log lines say. strError is reset between the calls.
        /// </summary>
        private void AlarmForConvert6TO7()
        {
            string strError = "";
            TelsaAlarm.clsMain qSetting = new TelsaAlarm.clsMain();
            if (qSetting.NewAlarm(m_strElriRixConnectionString, "95d81ddd-7732-40f6-80cc-0014192523cf", "c0fb00c2-6cf3-45bb-95c1-8e41207ef1df", "شما ورژن 6 داشته اید و اکنون ورژن 7 نرم افزار تلسا را نصب کرده اید در صورت تمایل به انتقال دفترچه تلفن قدیم خود به ورژن جدید دکمه اجرا را کلیک نمایید ", "", true, "953268d9-6779-42d9-bc3b-296179158ef4", ref strError))
            {
                m_LogFile.AddReportLog("Add alarm for CompanyPerson");
            }
            else
            {
                m_LogFile.AddExceptionLog(strError);
            }
            strError = "";
            if (qSetting.NewAlarm(m_strElriRixConnectionString, "95d81ddd-7732-40f6-80cc-0014192523cf", "c0fb00c2-6cf3-45bb-95c1-8e41207ef1df", "شما ورژن 6 داشته اید و اکنون ورژن 7 نرم افزار تلسا را نصب کرده اید در صورت تمایل به انتقال تنظیمات مربوط به مرکز تلفن خود به ورژن جدید دکمه اجرا را کلیک نمایید ", "", true, "c9e27a15-0bda-4cad-b6de-5f198d9390e3", ref strError))
            {
                m_LogFile.AddReportLog("Add alarm for CallCenter");
            }
            else
            {
                m_LogFile.AddExceptionLog(strError);
            }
        }

        /// <summary>
        /// Keeps only the catalog or database part and the data source or server part of the
        /// current string, matched case-insensitively and in their original order, then appends the
        /// TelsaSqlUser credentials. For example, "Data Source=.\SQLEXPRESS;Initial
        /// Catalog=ElriRix;Integrated Security=True" keeps its first two parts and loses the last.
        /// </summary>
        private string ConvertConnectionStringToSQLUser()
        {
            string strTelAppConnectionString = "";
            string[] arrConnectionString = m_strElriRixConnectionString.Split(';');
            for (int i = 0; i < arrConnectionString.Count(); i++)
            {
                if (arrConnectionString[i].ToUpper().Contains("INITIAL CATALOG") || arrConnectionString[i].ToUpper().Contains("DATABASE"))
                {
                    strTelAppConnectionString += arrConnectionString[i] + ";";
                }
                if (arrConnectionString[i].ToUpper().Contains("DATA SOURCE") || arrConnectionString[i].ToUpper().Contains("SERVER"))
                {
                    strTelAppConnectionString += arrConnectionString[i] + ";";
                }
            }
            strTelAppConnectionString += "User Id=TelsaSqlUser;Password=SQL_PASSWORD_PLACEHOLDER;";
            return strTelAppConnectionString;
        }

        /// <summary>
        /// Runs six commands: create the TelsaSqlUser login with ElriRix as its default, add it to
        /// sysadmin, map it as a user in master and in ElriRix, and add it to db_owner in both.
        /// Each command runs even if an earlier one failed, for example because the login already
        /// exists on a later run. Success is logged only when all six succeed.
        /// </summary>
        private void AddUserTelsaToSql()
        {
            try
            {
                bool bResult = true;
                string strError = "";
                if (!BRADATEC.clsGeneralTools.ExecuteCommand(m_strElriRixConnectionString, "EXEC sp_addlogin N'TelsaSqlUser', @passwd = N'SQL_PASSWORD_PLACEHOLDER', @defdb = N'ElriRix'", ref strError, "Master"))
                {
                    bResult = false;
                    // The logged command text masks the password with asterisks.
                    m_LogFile.AddExceptionLog("AddUserTelsaToSql : EXEC sp_addlogin N'TelsaSqlUser', @passwd = N'*****', @defdb = N'ElriRix'. ex: " + strError);
                }
                if (!BRADATEC.clsGeneralTools.ExecuteCommand(m_strElriRixConnectionString, "EXEC sp_addsrvrolemember 'TelsaSqlUser', 'sysadmin';", ref strError, "Master"))
                {
                    bResult = false;
                    m_LogFile.AddExceptionLog("AddUserTelsaToSql : EXEC sp_addsrvrolemember 'TelsaSqlUser', 'sysadmin';. ex: "+ strError);
                }
                if (!BRADATEC.clsGeneralTools.ExecuteCommand(m_strElriRixConnectionString, "EXEC sp_grantdbaccess N'TelsaSqlUser', N'TelsaSqlUser'", ref strError, "Master"))
                {
                    bResult = false;
                    m_LogFile.AddExceptionLog("AddUserTelsaToSql : EXEC sp_grantdbaccess N'TelsaSqlUser', N'TelsaSqlUser' --> mapping with Master. ex: " + strError);
                }
                if (!BRADATEC.clsGeneralTools.ExecuteCommand(m_strElriRixConnectionString, "EXEC sp_grantdbaccess N'TelsaSqlUser', N'TelsaSqlUser'", ref strError, "ElriRix"))
                {
                    bResult = false;
                    m_LogFile.AddExceptionLog("AddUserTelsaToSql : EXEC sp_grantdbaccess N'TelsaSqlUser', N'TelsaSqlUser' --> mapping with ElriRix. ex: " + strError);
                }
                if (!BRADATEC.clsGeneralTools.ExecuteCommand(m_strElriRixConnectionString, "EXEC sp_addrolemember N'db_owner', N'TelsaSqlUser'", ref strError, "Master"))
                {
                    bResult = false;
                    m_LogFile.AddExceptionLog("AddUserTelsaToSql : EXEC sp_addrolemember N'db_owner', N'TelsaSqlUser' --> in Master. ex: " + strError);
                }
                if (!BRADATEC.clsGeneralTools.ExecuteCommand(m_strElriRixConnectionString, "EXEC sp_addrolemember N'db_owner', N'TelsaSqlUser'", ref strError, "ElriRix"))
                {
                    bResult = false;
                    m_LogFile.AddExceptionLog("AddUserTelsaToSql : EXEC sp_addrolemember N'db_owner', N'TelsaSqlUser' --> in ElriRix. ex: " + strError);
                }

                if (bResult)
                {
                    m_LogFile.AddSuccessfullyLog("AddUserTelsaToSql");
                }
            }
            catch (Exception exc)
            {
                m_LogFile.AddExceptionLog(exc.Message);
            }
        }
        
        /// <summary>
        /// Checks the SQLEXPRESS named-instance service. If it is not running, Start is requested
        /// without waiting for it to finish. Any exception, including one from reading the status
        /// of a service that is not registered, is logged as not installed.
        /// </summary>
        private void CheckSqlService()
        {
            string strSqlServiceName = "MSSQL$SQLEXPRESS";
            ServiceController qSC = new ServiceController(strSqlServiceName);
            try
            {
                ServiceControllerStatus qSCStatus = qSC.Status;
                if (qSCStatus != ServiceControllerStatus.Running)
                {
                    m_LogFile.AddReportLog(strSqlServiceName + " is " + qSCStatus.ToString());
                    qSC.Start();
                    m_LogFile.AddReportLog("start" + strSqlServiceName);
                }
                else
                {
                    m_LogFile.AddReportLog(strSqlServiceName + " is running.");
                }
            }
            catch(Exception exc)
            {
                m_LogFile.AddReportLog(strSqlServiceName + " is not installed!");
                m_LogFile.AddExceptionLog(exc.Message);
            }
        }
        
        /// <summary>
        /// Treats ElriRix as present when a connection with the current string opens. Any failure
        /// returns false and is logged.
        /// </summary>
        private bool ElriRixIsExist()
        {
            try
            {
                SqlConnection qConnection = new SqlConnection(m_strElriRixConnectionString);
                qConnection.Open();
                qConnection.Close();
                m_LogFile.AddReportLog("ElriRix DB is exist.");
                return true;
            }
            catch(Exception exc)
            {
                m_LogFile.AddExceptionLog(exc.Message);
                return false;
            }
        }
        
        /// <summary>
        /// Looks up ElriRix in master's sysdatabases. It returns true only when a row exists and
        /// its filename column points to a file that is missing on disk. No row, or a failed query,
        /// returns false.
        /// </summary>
        private bool ElriRixIsSuspected()
        {
            string strError = "";
            string strScript = "select * from sysdatabases where name = 'ElriRix'";
            DataSet ds = new DataSet();
            if (BRADATEC.clsGeneralTools.FillDataSet(m_strElriRixConnectionString, strScript, ref ds, ref strError, "Master"))
            {
                if (ds.Tables[0].Rows.Count != 0)
                {
                    string strFile = ds.Tables[0].Rows[0]["filename"].ToString();
                    if (!File.Exists(strFile))
                    {
                        m_LogFile.AddReportLog("ElriRix is suspected");
                        return true;
                    }
                    else
                        return false;
                }
            }
            else
            {
                m_LogFile.AddExceptionLog(strError);
            }
            return false;
        }
        
        /// <summary>
        /// Drops ElriRix while connected to master. The result is only logged.
        /// </summary>
        private void DeleteElriRix()
        {
            string strError = "";
            string strScript = "Drop Database ElriRix";
            if (BRADATEC.clsGeneralTools.ExecuteCommand(m_strElriRixConnectionString, strScript, ref strError, "Master"))
            {
                m_LogFile.AddSuccessfullyLog("Delete ElriRix");
            }
            else
            {
                m_LogFile.AddExceptionLog(strError);
            }
        }
        
        /// <summary>
        /// Backs up ElriRix into the given folder with an empty file name and creates the folder
        /// first. Success is logged only when strError stays empty; errors are not logged.
        /// </summary>
        private void BackUPElriRixDatabase(string strDirectoryPath)
        {
            try
            {
                if (!Directory.Exists(strDirectoryPath))
                {
                    Directory.CreateDirectory(strDirectoryPath);
                }
                string strScript = BRADATEC.clsGenerateScript.GenerateBackupDatabaseScript("ElriRix", strDirectoryPath, "");
                string strError = "";
                BRADATEC.clsGeneralTools.ExecuteCommand(m_strElriRixConnectionString, strScript, ref strError, "");
                if (strError.Length > 0)
                {
                }
                else
                {
                    m_LogFile.AddSuccessfullyLog("Back up ElriRix DB in " + strDirectoryPath);
                }
            }
            catch (Exception exc)
            {
                m_LogFile.AddExceptionLog(exc.Message);
            }
        }
        
        /// <summary>
        /// Three steps: set ElriRix to single user, rename it to ElriRix_v0_, then set the renamed
        /// database back to multi user. Each step runs only after the previous one succeeded, so a
        /// failure stops the chain at that step and logs it.
        /// </summary>
        private void RenameElriRixDatabase()
        {
            try
            {
                string strError = "";
                string strScript = BRADATEC.clsGenerateScript.GenerateAlterDBSingleUser("ElriRix");
                if (!BRADATEC.clsGeneralTools.ExecuteCommand(m_strElriRixConnectionString, strScript, ref strError, ""))
                {
                    m_LogFile.AddExceptionLog("Convert ElriRix to SingleUser. ex: " + strError);
                }
                else
                {
                    strScript = BRADATEC.clsGenerateScript.GenerateRenameDbScript("ElriRix", "ElriRix_v0_");
                    if (!BRADATEC.clsGeneralTools.ExecuteCommand(m_strElriRixConnectionString, strScript, ref strError, ""))
                    {
                        m_LogFile.AddExceptionLog("Rename ElriRix DB to ElriRix_v0_ : EXEC sp_renamedb N'ElriRix', N'ElriRix_v0_';. ex: " + strError);
                    }
                    else
                    {
                        strScript = BRADATEC.clsGenerateScript.GenerateAlterDBMultiUser("ElriRix_v0_");
                        if (!BRADATEC.clsGeneralTools.ExecuteCommand(m_strElriRixConnectionString, strScript, ref strError, ""))
                        {
                            m_LogFile.AddExceptionLog("Rename ElriRix DB to ElriRix_v0_ : ALTER DATABASE ElriRix_v0_ SET MULTI_USER WITH ROLLBACK IMMEDIATE;. ex: " + strError);
                        }
                        else
                        {
                            m_LogFile.AddSuccessfullyLog("Rename ElriRix DB to ElriRix_v0_");
                        }
                    }
                }

            }
            catch (Exception exc)
            {
                m_LogFile.AddExceptionLog("Rename ElriRix DB to ElriRix_v0_. ex: " + exc.Message);
            }
        }
        
        /// <summary>
        /// Attaches ElriRix only when both ElriRix.MDF and ElriRix_Log.LDF exist in the folder. On
        /// a failed attach, or when only one of the two files exists, the files present are copied
        /// into an ERROR\ subfolder. This happens only if that subfolder does not exist yet, so the
        /// first copy is kept and later failures leave it untouched.
        /// </summary>
        private void AttachElriRixDatabase(string strDirectoryPath)
        {
            try
            {
                string strMDFFile = strDirectoryPath + @"ElriRix" + @".MDF";
                string strLDFFile = strDirectoryPath + @"ElriRix" + @"_Log.LDF";
                if (File.Exists(strMDFFile) || File.Exists(strLDFFile))
                {
                    if (File.Exists(strMDFFile) && File.Exists(strLDFFile))
                    {
                        string strScript = BRADATEC.clsGenerateScript.GenerateAttchDatabaseScript("ElriRix", strDirectoryPath);
                        string strError = "";
                        if (!BRADATEC.clsGeneralTools.ExecuteCommand(m_strElriRixConnectionString, strScript, ref strError, ""))
                        {
                            if (!Directory.Exists(strDirectoryPath + @"ERROR\"))
                            {
                                Directory.CreateDirectory(strDirectoryPath + @"ERROR\");
                                File.Copy(strMDFFile, strDirectoryPath + @"ERROR\" + @"ElriRix" + @".MDF");
                                File.Copy(strLDFFile, strDirectoryPath + @"ERROR\" + @"ElriRix" + @"_Log.LDF");
                            }
                        }
                        else
                        {
                            m_LogFile.AddSuccessfullyLog("Attach ElriRix DB in " + strDirectoryPath);
                        }
                    }
                    else if (!File.Exists(strMDFFile) && File.Exists(strLDFFile))
                    {                        
                        if (!Directory.Exists(strDirectoryPath + @"ERROR\"))
                        {
                            Directory.CreateDirectory(strDirectoryPath + @"ERROR\");
                            File.Copy(strLDFFile, strDirectoryPath + @"ERROR\" + @"ElriRix" + @"_Log.LDF");
                        }
                    }
                    else if (File.Exists(strMDFFile) && !File.Exists(strLDFFile))
                    {
                        if (!Directory.Exists(strDirectoryPath + @"ERROR\"))
                        {
                            Directory.CreateDirectory(strDirectoryPath + @"ERROR\");
                            File.Copy(strMDFFile, strDirectoryPath + @"ERROR\" + @"ElriRix" + @".MDF");
                        }
                    }
                }
                else
                {
                    m_LogFile.AddReportLog("The Database files are not existed.");
                }
            }
            catch (Exception exc)
            {
                m_LogFile.AddExceptionLog(exc.Message);
            }
        }
        
	 	/// <summary>
	 	/// Reads Scripts\ElriRix\ElriRix.sql, splits it into batches at each "GO", replaces
	 	/// #SQLPATH with the database folder, and runs the batches in order. The loop stops early
	 	/// once m_bContinue is cleared. A failed batch is logged and the next one still runs.
	 	/// </summary>
	 	private void CreateElriRixDatabase( string strDatabaseDirectory )
	 	{
			string strError="";
			try
			{
				string strMainDirectory = GetTarget() + @"Scripts\ElriRix\";
				string strFileName = "ElriRix.sql";
				if ( File.Exists( strMainDirectory + strFileName ) )
				{
					StreamReader sR = new StreamReader( strMainDirectory + strFileName );
					string strScripts = sR.ReadToEnd();
					sR.Close();
					string[] strArr = { @"GO" };
					string[] qScripts = strScripts.Split( strArr, StringSplitOptions.RemoveEmptyEntries );
					string strDatabaseName = "ElriRix";
					for ( int i = 0; i < qScripts.Count() && m_bContinue; i++ )
					{
						string strScript = qScripts[i];
						if ( strScript.Length > 0 )
						{
							strScript = strScript.Replace( "#SQLPATH", strDatabaseDirectory );
							// Batches containing "USE [" are not executed. Their second
							// space-separated token, without brackets, becomes the database for
							// later batches. For example, a batch "\r\nUSE [master]\r\n" splits so
							// that token 1 is "[master]\r\n", which trims to master.
							if (strScript.ToUpper().Contains("USE ["))
							{
                                string[] arr = strScript.Split(' ');
                                strDatabaseName = arr[1].Trim().Replace("[", "").Replace("]", "");
							}
							else
							{
								m_LogFile.AddReportLog("script : " + strScript);
								if ( BRADATEC.clsGeneralTools.ExecuteCommand( m_strElriRixConnectionString, strScript, ref strError, strDatabaseName ) )
								{
									m_LogFile.AddSuccessfullyLog("Execute script" );
								}
								else
								{
									m_LogFile.AddExceptionLog( strError );
								}
							}
						}
					}
				}
			}
			catch ( Exception exc )
			{
				m_LogFile.AddExceptionLog( exc.Message );
			}
	 	}
        
        /// <summary>
        /// True when [dbo].[User] has at least one row. A failed query is logged and returns false.
        /// </summary>
        private bool CheckImportDataInUserTable()
        {
            string strError = "";
            DataTable qTable = new DataTable();
            bool bRes = BRADATEC.clsGeneralTools.FillDataTable(m_strElriRixConnectionString, "select * from [dbo].[User] ", ref qTable, ref strError);
            if (bRes)
            {
                return qTable.Rows.Count > 0;
            }
            else
            {
                m_LogFile.AddExceptionLog(strError);
                return false;
            }
        }

        /// <summary>
        /// Checks whether TelsaFrameWork has a LockForTelsa column using a generated script. Any
        /// returned row means true. A failed query also returns true, which makes
        /// ImportDataOFElriRixDatabase skip the import.
        /// </summary>
        private bool CheckTelsaFrameWorkTableIsInElriRixmpany()
        {
            string strScript = BRADATEC.clsGenerateScript.GenerateExistanceColumnInTableScript("TelsaFrameWork", "LockForTelsa");
            DataTable qTable = new DataTable();
            string strError = "";
            if (BRADATEC.clsGeneralTools.FillDataTable(m_strElriRixConnectionString, strScript, ref qTable, ref strError))
            {
                return qTable.Rows.Count > 0;
            }
            else
                return true;
        }
        
        /// <summary>
        /// Imports only when the column check returns false. It first imports the TelsaFrameWork
        /// table list, then every file under Xml\Table2XML\ElriRix, and then polls every 500 ms
        /// until the User table has rows or the service is stopping.
        /// </summary>
        private void ImportDataOFElriRixDatabase()
        {
            try
            {
                if (!CheckTelsaFrameWorkTableIsInElriRixmpany())
                {
                    m_LogFile.AddReportLog("Not Telsa");
                    string[] strArr = Directory.GetFiles(GetTarget() + @"Xml\Table2XML\ElriRix");
                    m_LogFile.AddReportLog("Get all xml files of tables : " + strArr.Count().ToString());
                    TFImportExport2Xml.clsImport qImport = new TFImportExport2Xml.clsImport(false);
                    List<string> qLSt = new List<string>();
                    qLSt.Add("TelsaFrameWork");
                    qImport.ImportListOfTable(m_strElriRixConnectionString, "ElriRix", qLSt, false, false, true);
                    qImport.ImportListOfFile(m_strElriRixConnectionString, strArr, false, false, false);
                    m_LogFile.AddReportLog("Import DB Xml Files");
                    while (!CheckImportDataInUserTable() && m_bContinue)
                    {
                        Thread.Sleep(500);
                    }
                }
                else
                {
                    m_LogFile.AddReportLog("Here is Telsa, No Import");
                }
            }
            catch (Exception exc)
            {
                m_LogFile.AddExceptionLog(exc.Message);
            }
        }

        /// <summary>
        /// Opens and closes a connection with the given string. Any exception, such as a bad login
        /// or an unreachable server, returns false.
        /// </summary>
        private bool TestConnection(string strConnectionString)
        {
            try
            {
                SqlConnection qSqlConnection = new SqlConnection(strConnectionString);
                qSqlConnection.Open();
                qSqlConnection.Close();
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>
        /// Replaces a non-empty password with "*****" for logging. For example, "Data Source=x;User
        /// Id=u;Password=p" comes back with Password=*****. A string the builder cannot parse
        /// returns "".
        /// </summary>
        private string HideConnectionPassword(string strConnectionString)
        {
            try
            {
                SqlConnectionStringBuilder qBuilder = new SqlConnectionStringBuilder(strConnectionString);
                if (qBuilder.Password.Length > 0)
                {
                    qBuilder.Password = "*****";
                }
                return qBuilder.ConnectionString;
            }
            catch
            {
                return "";
            }
        }

        /// <summary>
        /// Reads the saved string through clsXmlSearch and tests a copy with the catalog removed,
        /// so the test passes even before ElriRix exists. On success it returns the full saved
        /// string, catalog included; otherwise it returns "".
        /// </summary>
        private string TryLastConnectionString()
        {
            clsXmlSearch qGenSet = new clsXmlSearch();
            string strConnectionString = qGenSet.GetLastConnectionString();
            string strMasterConnectionString = CreateMasterConnectionString(strConnectionString);
            m_LogFile.AddReportLog("Last Connection string : " + HideConnectionPassword(strConnectionString));
            if (TestConnection(strMasterConnectionString))
            {
                m_LogFile.AddReportLog("Connected to SQL with Last Connection string.");
                return strConnectionString;
            }
            else
            {
                m_LogFile.AddReportLog("Can not connecto to SQL with Last Connection string!");
                return "";
            }
        }

        /// <summary>
        /// Retries once a second until a saved string reaches the server. The loop does not check
        /// m_bContinue, so during a stop only the Abort in OnStop ends it.
        /// </summary>
        private string GetConnectionString()
        {
            string strConnectionString = "";
            strConnectionString = TryLastConnectionString();
            while (strConnectionString.Length == 0)
            {
                Thread.Sleep(1000);
                strConnectionString = TryLastConnectionString();
            }
            return strConnectionString;
        }
        
        /// <summary>
        /// Saves the string through clsXmlSearch for the next start. A failure is only logged.
        /// </summary>
        private void SetLastConnectionString(string strConnectionString)
        {
            string strError = "";
            clsXmlSearch qGenSet = new clsXmlSearch();
            if(!qGenSet.SetLastConnectionString(strConnectionString, ref strError))
            {
                m_LogFile.AddExceptionLog(strError);
            }
        }

        /// <summary>
        /// Reads the stored server name. If, uppercased, it matches neither this machine's name nor
        /// the IPv4 address GetIP resolves for it, the stored value is replaced with the machine
        /// name. A name that cannot be resolved makes GetIP throw out of this method.
        /// </summary>
        private void SetTelsaServerName( string strConnectionString )
        {
            clsGeneralSetting gSetting = new clsGeneralSetting(strConnectionString);
            string strName = gSetting.GetStrValue_WithoutEncription("4a07c1b0-e6f4-4223-9212-528896c228b8", 1);
            if (strName.ToUpper() != Environment.MachineName && strName.ToUpper() != GetIP(strName))
            {
                gSetting.UpdateStrValue_WithoutEncription("4a07c1b0-e6f4-4223-9212-528896c228b8", Environment.MachineName, 1);
            }
        }

        /// <summary>
        /// Resolves the name through DNS and returns its first IPv4 address as text. First throws
        /// when the lookup yields no IPv4 address.
        /// </summary>
        public string GetIP( string strMachineName )
        {
            var ipAddress = System.Net.Dns.GetHostEntry(strMachineName).AddressList
                                          .Where(o => o.AddressFamily == System.Net.Sockets.AddressFamily.InterNetwork)
                                          .First();
            return ipAddress.ToString();
        }

        /// <summary>
        /// Drops the catalog or database parts and any empty parts, keeping the rest in order with
        /// a trailing ";". For example, "Data Source=x;Initial Catalog=ElriRix;User Id=u;" becomes
        /// "Data Source=x;User Id=u;", which connects to the login's default database.
        /// </summary>
        private string CreateMasterConnectionString( string strElriRixConnectionString )
        {
            string strMasterConnectionString = "";
            string[] arrConnectionString = strElriRixConnectionString.Split( ';' );
            for ( int i = 0; i < arrConnectionString.Count(); i++ )
            {
                if ( arrConnectionString[i].ToUpper().Contains( "INITIAL CATALOG" ) || arrConnectionString[i].ToUpper().Contains( "DATABASE" ) )
                {
                    continue;
                }
                if ( arrConnectionString[i].Length > 0 )
                {
                    strMasterConnectionString += arrConnectionString[i] + ";";
                }
            }
            return strMasterConnectionString;
        }

        /// <summary>
        /// Reads the stored channel count as an integer. The license check state accepts a count of
        /// 0 without checking the license.
        /// </summary>
        private int GetAllChannelCount()
        {
            DraleDor.clsGeneralSetting gSetting = new DraleDor.clsGeneralSetting(m_strElriRixConnectionString);
            int iValue = gSetting.GetIntValue("edb5c9dc-7e89-4117-b239-333b6345384a", 1);
            return iValue;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Sets the service name under which the service control manager registers and controls
        /// this service.
        /// </summary>
        private void InitializeComponent()
        {
            this.ServiceName = "TelsaServer";
        }
    }
}
