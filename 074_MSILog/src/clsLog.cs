/*
 * Writes timestamped log lines to a text file and, optionally, to clients of a clsTcpServer. The
 * typed Add*Log calls filter by level, build a clsLogStruct with time, type and calling method,
 * and queue it for a background thread; that thread drains the queue every 30 seconds into a
 * StreamWriter. The same line also goes to TCP at once, masked. AddRawLog skips the queue and
 * writes on the caller's thread. A password value is masked before any text reaches the file or
 * TCP. In daily mode, each day gets a new folder and earlier day folders are deleted; files over
 * 100 MB are reopened. Close must be called to flush the last queued entries.
 */
using System;
using System.Collections.Concurrent;
using System.IO;
using System.Reflection;
using System.Threading;
using BRIREVEL;

namespace MSILog
{
    /// <summary>
    /// One instance owns one output file, its writer thread and, when enabled, one TCP server; each
    /// constructor starts the writer thread at its end.
    /// </summary>
    public class clsLog
    {
        /// <summary>
        /// One log entry; the string form it parses back is the same "date &gt; type &gt; log &gt;
        /// sender" layout that WriteBuffer and AddLog produce.
        /// </summary>
        public class clsLogStruct
        {
            /// <summary>
            /// False until a constructor fills the fields; the parsing constructor leaves it false
            /// when the text does not split into exactly four parts.
            /// </summary>
            public bool m_bValid = false;
            public string m_strDate = "";
            public string m_strType = "";
            public string m_strSender = "";
            public string m_strLog = "";
            // ================================================================================================================
            // default
            // ================================================================================================================
            public clsLogStruct(string strLog)
            {
                // A '>' inside the message or sender adds parts, so such a line is not accepted;
                // for example "a > Info > text > [C].[M]" gives four parts and is valid.
                string[] strSplint = strLog.Split('>');
                if (strSplint.Length == 4)
                {
                    m_strDate = strSplint[0].Trim();
                    m_strType = strSplint[1].Trim();
                    // The sender is the fourth field and the message the third, matching the order
                    // used when entries are written.
                    m_strSender = strSplint[3].Trim();
                    m_strLog = strSplint[2].Trim();
                    m_bValid = true;
                }
            }
            // ================================================================================================================
            // Method
            // ================================================================================================================
            public clsLogStruct(string strDate, string strType, string strSender, string strLog)
            {
                // Fields are stored as given, with no trimming or checking.
                m_strDate = strDate;
                m_strType = strType;
                m_strSender = strSender;
                m_strLog = strLog;
                m_bValid = true;
            }
            // ================================================================================================================
        }
        // ================================================================================================================
        // Private
        // ================================================================================================================
        private enum enumCharOfLogState
        {
            /// <summary>
            /// Normal state: no part of the word "password" is matched yet.
            /// </summary>
            eNormal,
            /// <summary>
            /// The states eP through eD each mean the letters of "password" matched so far; eS and
            /// eS2 stand for the first and second 's'.
            /// </summary>
            eP,
            eA,
            eS,
            eS2,
            eW,
            eO,
            eR,
            eD,
            /// <summary>
            /// Reached after "password" is followed by optional spaces and then '=' or ':'.
            /// </summary>
            eEqual,
            /// <summary>
            /// Masking state: each character is replaced by '*' until a space, ';', CR or LF ends
            /// the value.
            /// </summary>
            ePass,
        }
        /// <summary>Levels and groups other parts pass to Add*Log; the level is the iLevel.</summary>
        public enum eLogLevel { low = 1, medium }
        /// <summary>
        /// The group is passed to the IConvertible overloads but never read.
        /// </summary>
        public enum eLogGroups { Parser }
        /// <summary>
        /// TRACE converts to 1, so it passes the default level filter like eLogLevel.low.
        /// </summary>
        public enum MessageTypes { TRACE = 1 }
        /// <summary>
        /// Like eLogGroups, accepted by callers only as an unused argument.
        /// </summary>
        public enum MessageDestination { FILE_CONSOLE }
        /// <summary>
        /// The scanner state for ConvertPasswordToStartIfHasPassword; it lives in a field, so it is
        /// shared by every caller of that method.
        /// </summary>
        private enumCharOfLogState m_enumCharState = enumCharOfLogState.eNormal;
        /// <summary>
        /// Set only by the project-name constructor; it turns on the per-day folders and the
        /// day-change check in ReadBuffer.
        /// </summary>
        private bool m_bDaily = false;
        /// <summary>
        /// An entry is logged when this value is at least its iLevel; with the default 1, level 1
        /// passes and level 2 (eLogLevel.medium) is dropped. TCP clients can change it.
        /// </summary>
        private int m_iLevelLog = 1;
        /// <summary>
        /// Paths are built by plain concatenation with this prefix, so it needs a trailing
        /// backslash; the project-name constructor adds one.
        /// </summary>
        private string m_strDirectory;
        /// <summary>
        /// The "yyyy.MM.dd" name of the folder in use; ReadBuffer compares it with the current date
        /// to detect a new day.
        /// </summary>
        private string m_strTodayDirectory;
        /// <summary>
        /// In daily mode it is replaced by a timestamp each time a file is created; otherwise it
        /// stays the name given to the constructor.
        /// </summary>
        private string m_strFileName;
        private string m_strExtention = ".log";
        /// <summary>
        /// Reopened by CreateFile on a new day or when the file passes the size limit.
        /// </summary>
        private StreamWriter m_streamWriter;
        // AddRawLog writes on the caller's thread and the loop on its own; both share the writer
        // and the masking state, so WriteToFile takes this lock, as WriteToTcp does to mask.
        private readonly object m_objWriteLock = new object();
        /// <summary>
        /// Runs ReadBuffer; it is a background thread, so it does not keep the process alive.
        /// </summary>
        private Thread m_thLog;
        /// <summary>
        /// Filled by AddLog, setHeader and Close on any thread and drained by WriteBuffer.
        /// </summary>
        private ConcurrentQueue<clsLogStruct> m_arrLog = new ConcurrentQueue<clsLogStruct>();
        /// <summary>
        /// Cleared only by Close; ReadBuffer checks it every second of its wait.
        /// </summary>
        private bool m_bContinu = true;
        private bool m_bByTcp;
        private int m_iTcpPort = 0; 
        /// <summary>
        /// Header banners are written at each file creation, including day changes and size
        /// rollovers.
        /// </summary>
        private bool m_bHeader = true;
        /// <summary>
        /// WriteToFile writes only while this is true; it is false between closing and reopening
        /// the writer and after Close.
        /// </summary>
        private bool m_bFileIsCreated = false;
        private BRIREVEL.clsTcpServer m_TcpServer;
        /// <summary>
        /// TCP Receive Handler
        /// </summary>
        /// <param name="strMsg">String message</param>
        public delegate void TcpReceivedHandler(BRIREVEL.clsAcceptableClient c, string strMsg);
        /// <summary>
        /// 當有訊息傳入時會觸發此Event
        /// </summary>
        public event TcpReceivedHandler m_eventTcpReceived;
        // ================================================================================================================
        // Method
        // ================================================================================================================
        /// <summary>
        /// The constructor of clsLog with tcp and daily.
        /// </summary>
        /// <param name="strProjectName">Project name, used as the log sub-directory</param>
        /// <param name="bByTcp">Whether logs are also sent by TCP</param>
        /// <param name="iTcpPort">TCP Port</param>
        public clsLog(string strProjectName, bool bByTcp, int iTcpPort = 0)
        {
            // Any exception here is swallowed; if clsTcpServer throws, the writer thread is never
            // started and queued entries are only written by Close.
            try
            {
                // Only this constructor turns on daily folders, so entries go to a new file under
                // a per-date folder.
                m_bDaily = true;
                m_enumCharState = enumCharOfLogState.eNormal;
                m_thLog = new Thread(new ThreadStart(ReadBuffer));
                m_thLog.IsBackground = true;
                m_bByTcp = bByTcp;
                m_iTcpPort = iTcpPort;
                // Create Directory
                m_strDirectory = GetTarget() + "Log\\" + strProjectName + "\\";
                // The header is queued here, before the thread starts, so it is written on the
                // first pass of ReadBuffer.
                CreateFile();
                // Create TCP Server
                if (m_bByTcp)
                {
                    // The third argument is the same fixed string that M_TcpServer_m_eventReceived
                    // compares incoming messages against.
                    m_TcpServer = new clsTcpServer(iTcpPort, strProjectName, "<tcp-password>");
                    m_TcpServer.m_eventReceived += M_TcpServer_m_eventReceived;
                }
                // Started last, so the writer, directory and server fields are set before the loop
                // first reads them.
                m_thLog.Start();
            }
            catch
            {
                // Ignored
            }
        }
        // ================================================================================================================
        private void M_TcpServer_m_eventReceived(clsAcceptableClient c, string strMsg)
        {
            // Handles commands from TCP clients; messages from clients in any state other than
            // eAuthentication are ignored.
            try
            {
                // Handle Authentication Clients
                if (c.m_State == clsAcceptableClient.eClientState.eAuthentication)
                {
                    // The comparison is on the lowercased message, so case of the incoming text
                    // does not matter.
                    if (strMsg.ToLower() == "<tcp-password>")
                    {
                        c.SendMsg("? -> Help");
                        return;
                    }
                    // Example: "LogLevel:2!" lowercases to "loglevel:2!", loses "loglevel:" and
                    // "!", trims to "2", and sets the level to 2.
                    if (strMsg.ToLower().Contains("loglevel:"))
                    {
                        try
                        {
                            // Text that is not a number makes Convert throw, and the level falls
                            // to 0.
                            m_iLevelLog = Convert.ToInt32(strMsg.ToLower().Replace("loglevel:", "").Replace("!", "").Trim());
                        }
                        catch
                        {
                            // Ignored.
                            m_iLevelLog = 0;
                        }
                        // Level 0 stops every AddLog call with iLevel 1 or more, for the file and
                        // TCP alike; AddRawLog and SendTcp are not filtered.
                        c.SendMsg("LogLevel set to " + m_iLevelLog);
                        return;
                    }
                    // The help reply does not return, so "?" is also passed on to
                    // m_eventTcpReceived.
                    if (strMsg.ToLower() == "?")
                    {
                        c.SendMsg("LogLevel:i! -> Set Log Level to i, i=0, 1, 2, if i=0 means no TCP");
                    }
                    // Every message not handled above is raised to subscribers; the fixed string
                    // and loglevel commands return before this.
                    m_eventTcpReceived?.Invoke(c, strMsg);
                }
            }
            catch
            {
                // Ignored
            }
        }
        /// <summary>
        /// The constructor of clsLog.
        /// </summary>
        /// <param name="strDirectory">Directoty where files are put</param>
        /// <param name="strFileName">File name</param>
        /// <param name="strExtention">File extension</param>
        /// <param name="bHeader">Whether a header is written</param>
        /// <param name="bByTcp">Whether logs are also sent by TCP</param>
        /// <param name="iTcpPort">TCP Port</param>
        public clsLog(string strDirectory, string strFileName, string strExtention, bool bHeader, bool bByTcp, int iTcpPort)
        {
            // Same start-up order as the other constructor, but without daily folders; all output
            // goes to one fixed file.
            try
            {
                m_bHeader = bHeader;
                m_enumCharState = enumCharOfLogState.eNormal;
                m_thLog = new Thread(new ThreadStart(ReadBuffer));
                m_thLog.IsBackground = true;
                m_bByTcp = bByTcp;
                m_iTcpPort = iTcpPort;
                m_strFileName = strFileName;
                m_strDirectory = strDirectory;
                // The extension is normalised so that "log" and ".log" both give ".log".
                m_strExtention = strExtention.StartsWith(".") ? strExtention : "." + strExtention;
                // The header is written only if bHeader is true; it is queued and written on the
                // first loop pass.
                CreateFile();
                // Create TCP Server
                if (m_bByTcp)
                {
                    // The file name doubles as the server's name argument here, where the other
                    // constructor uses the project name.
                    m_TcpServer = new clsTcpServer(iTcpPort, strFileName, "<tcp-password>");
                    m_TcpServer.m_eventReceived += M_TcpServer_m_eventReceived;
                }
                m_thLog.Start();
            }
            catch
            {
                // Ignored
            }
        }
        // ================================================================================================================
        private string GetName()
        {
            // Builds a "yyyy.MM.dd_HH.mm.ss.fff" style name from the current local time, used as
            // the file name in daily mode.
            try
            {
                return DateTime.Now.Year.ToString("0000") + "." +
                       DateTime.Now.Month.ToString("00") + "." +
                       DateTime.Now.Day.ToString("00") + "_" +
                       DateTime.Now.Hour.ToString("00") + "." +
                       DateTime.Now.Minute.ToString("00") + "." +
                       DateTime.Now.Second.ToString("00") + "." +
                       DateTime.Now.Millisecond.ToString("000");
            }
            catch
            {
                // Ignored
            }
            // Returned only if formatting throws; the file would then be named by its extension
            // alone.
            return "";
        }
        // ================================================================================================================
        private string GetTodayDirectory()
        {
            // Gives "yyyy.MM.dd"; CreateFile uses it for the folder and ReadBuffer compares it to
            // spot a new day.
            return DateTime.Now.Year.ToString("0000") + "." +
                   DateTime.Now.Month.ToString("00") + "." +
                   DateTime.Now.Day.ToString("00");
        }
        // ================================================================================================================
        private void CreateFile()
        {
            // Opens the writer for the current target; every failure is swallowed, leaving
            // m_bFileIsCreated false if the writer was not opened.
            try
            {
                // If use daily file
                if (m_bDaily)
                {
                    // Create Daily File
                    m_strTodayDirectory = GetTodayDirectory();
                    //  Create Directory
                    if (!Directory.Exists(m_strDirectory + m_strTodayDirectory + "\\"))
                    {
                        Directory.CreateDirectory(m_strDirectory + m_strTodayDirectory + "\\");
                    }
                    // Remove previous date directory and files.
                    string[] strDirs = Directory.GetDirectories(m_strDirectory);
                    for (int i = 0; i < strDirs.Length; ++i)
                    {
                        // Any subfolder whose path does not contain today's name is deleted with
                        // all its files, so only the current day's logs remain.
                        if (!strDirs[i].Contains(m_strTodayDirectory))
                        {
                            // Recursive delete: files of earlier days are removed, not archived.
                            Directory.Delete(strDirs[i], true);
                        }
                    }
                    // Create File
                    m_strFileName = GetName();
                    // Opened in append mode; if a file of the same name exists, writing continues
                    // at its end.
                    m_streamWriter = new StreamWriter(
                        m_strDirectory + m_strTodayDirectory + "\\" +
                        m_strFileName + m_strExtention, true);
                    m_bFileIsCreated = true;
                }
                else
                {
                    // Create Directory
                    if (!Directory.Exists(m_strDirectory))
                    {
                        // Non-daily mode always reopens the same path, appending to what is
                        // already there.
                        Directory.CreateDirectory(m_strDirectory);
                    }
                    // Create File
                    m_streamWriter = new StreamWriter(
                        m_strDirectory + m_strFileName + m_strExtention, true);
                    m_bFileIsCreated = true;
                }
                // Set Header
                if (m_bHeader)
                {
                    // Header lines go through the queue, so after a rollover they reach the file
                    // on the next drain, after text written directly.
                    setHeader();
                }
            }
            catch
            {
                // Ignored
            }
        }
        // ================================================================================================================
        private void setHeader()
        {
            try
            {
                // Banner entries have empty date, type and sender, so each comes out as " >  >
                // <banner> > ".
                WriteToBuffer(new clsLogStruct("", "", "", "*************************"));
                WriteToBuffer(new clsLogStruct("", "", "", "*         Start         *"));
                WriteToBuffer(new clsLogStruct("", "", "", "*************************"));
                if (m_bByTcp)
                {
                    // The banner shows the port given to the constructor.
                    WriteToBuffer(new clsLogStruct("", "", "", "*    Tcp Port : " + m_iTcpPort.ToString() + "    *"));
                }
                else
                {
                    WriteToBuffer(new clsLogStruct("", "", "", "*         No Tcp        *"));
                }
                WriteToBuffer(new clsLogStruct("", "", "", "*************************"));
            }
            catch
            {
                // Ignored
            }
        }
        // ================================================================================================================
        private string CreateTimeHeader()
        {
            // The time is read once, so all parts come from the same instant; the result has no
            // '>' and can be parsed back by clsLogStruct.
            DateTime time = DateTime.Now;
            return
                time.Year.ToString("0000") + "/" +
                time.Month.ToString("00") + "/" +
                time.Day.ToString("00") + " " +
                time.Hour.ToString("00") + ":" +
                time.Minute.ToString("00") + ":" +
                time.Second.ToString("00") + ":" +
                time.Millisecond.ToString("000");
        }
        // ================================================================================================================
        private string CreateSenderHeader(int iFrame)
        {
            // Frame 0 is this method and frame 1 is AddLog; the typed Add*Log methods pass 3 to
            // reach their caller, and the IConvertible overloads pass 4 for their one extra frame.
            MethodBase method = new System.Diagnostics.StackTrace().GetFrame(iFrame).GetMethod();
            // If iFrame is beyond the stack, GetFrame gives null and the exception is caught in
            // AddLog, dropping the entry.
            string strClassName = method.ReflectedType.Name;
            return "[" + strClassName + "].[" + method.Name + "]";
        }
        // ================================================================================================================
        private string GetTarget()
        {
            // The folder of the running assembly, with a trailing backslash added so names can be
            // appended directly.
            string str = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location);
            if (str[str.Length - 1] != '\\')
            {
                str = str + "\\";
            }
            return str;
        }
        // ================================================================================================================
        private void ReadBuffer()
        {
            // One pass every 30 seconds: check for a new day, drain the queue, then wait.
            while (m_bContinu)
            {
                try
                {
                    // Check date change and create new file
                    if (m_bDaily)
                    {
                        string strTodayDirectory = GetTodayDirectory();
                        // A new date closes the current writer and opens a file in a new day
                        // folder; CreateFile also deletes the previous day's folder.
                        if (m_strTodayDirectory != strTodayDirectory)
                        {
                            m_streamWriter.Close();
                            m_bFileIsCreated = false;
                            CreateFile();
                        }
                    }
                    // Writes everything queued so far as one block.
                    WriteBuffer();
                    // Loop
                    for (int i = 0; (i < 30) && m_bContinu; ++i)
                    {
                        // Sleeping in one-second steps lets a cleared m_bContinu end the wait
                        // within a second; an Interrupt from Close ends it at once through the
                        // catch below.
                        Thread.Sleep(1000);
                    }
                }
                catch
                {
                    // Ignored
                }
            }
        }
        // ================================================================================================================
        private void WriteBuffer()
        {
            // Read Buffer and combine to String
            string strLog = "";
            // The count is taken once, so entries added while draining wait for the next pass
            // instead of extending this one.
            int iLogCount = m_arrLog.Count;
            clsLogStruct log;
            for (int i = 0; i < iLogCount; ++i)
            {
                m_arrLog.TryDequeue(out log);
                if (log != null)
                {
                    // Each entry ends with a newline and WriteLine adds one more, so each batch is
                    // followed by a blank line.
                    strLog += log.m_strDate + " > " +
                              log.m_strType + " > " +
                              log.m_strLog + " > " +
                              log.m_strSender + Environment.NewLine;
                }
            }
            // Write to file
            WriteToFile(strLog);
        }
        // ================================================================================================================
        private string ConvertPasswordToStartIfHasPassword(string strLog)
        {
            // Masks the value after the word "password" followed by '=' or ':', keeping its
            // length; text without "password" in any case is returned unchanged.
            try
            {
                // Reset on every call, so a match left open by the previous string cannot carry
                // over.
                m_enumCharState = enumCharOfLogState.eNormal;
                if (strLog.ToLower().Contains("password"))
                {
                    string str = "";
                    char[] arrStr = strLog.ToCharArray();
                    // Trace for "password = abc; x": the letters step from eP to eD, the space
                    // keeps eD, '=' gives eEqual, the space is kept, 'a' starts ePass, and ';'
                    // ends it, giving "password = ***; x".
                    for (int i = 0; i < arrStr.Length; ++i)
                    {
                        switch (m_enumCharState)
                        {
                            case enumCharOfLogState.eNormal:
                                if (arrStr[i].ToString().ToLower() == "p")
                                {
                                    m_enumCharState = enumCharOfLogState.eP;
                                }
                                else
                                {
                                    m_enumCharState = enumCharOfLogState.eNormal;
                                }
                                // Every character before the value is copied as it is; only the
                                // value is replaced.
                                str = str + arrStr[i];
                                break;
                            case enumCharOfLogState.eP:
                                if (arrStr[i].ToString().ToLower() == "a")
                                {
                                    m_enumCharState = enumCharOfLogState.eA;
                                }
                                else
                                {
                                    m_enumCharState = enumCharOfLogState.eNormal;
                                }
                                str = str + arrStr[i];
                                break;
                            case enumCharOfLogState.eA:
                                if (arrStr[i].ToString().ToLower() == "s")
                                {
                                    m_enumCharState = enumCharOfLogState.eS;
                                }
                                else
                                {
                                    m_enumCharState = enumCharOfLogState.eNormal;
                                }
                                str = str + arrStr[i];
                                break;
                            case enumCharOfLogState.eS:
                                if (arrStr[i].ToString().ToLower() == "s")
                                {
                                    m_enumCharState = enumCharOfLogState.eS2;
                                }
                                else
                                {
                                    m_enumCharState = enumCharOfLogState.eNormal;
                                }
                                str = str + arrStr[i];
                                break;
                            case enumCharOfLogState.eS2:
                                if (arrStr[i].ToString().ToLower() == "w")
                                {
                                    m_enumCharState = enumCharOfLogState.eW;
                                }
                                else
                                {
                                    m_enumCharState = enumCharOfLogState.eNormal;
                                }
                                str = str + arrStr[i];
                                break;
                            case enumCharOfLogState.eW:
                                if (arrStr[i].ToString().ToLower() == "o")
                                {
                                    m_enumCharState = enumCharOfLogState.eO;
                                }
                                else
                                {
                                    m_enumCharState = enumCharOfLogState.eNormal;
                                }
                                str = str + arrStr[i];
                                break;
                            case enumCharOfLogState.eO:
                                if (arrStr[i].ToString().ToLower() == "r")
                                {
                                    m_enumCharState = enumCharOfLogState.eR;
                                }
                                else
                                {
                                    m_enumCharState = enumCharOfLogState.eNormal;
                                }
                                str = str + arrStr[i];
                                break;
                            case enumCharOfLogState.eR:
                                if (arrStr[i].ToString().ToLower() == "d")
                                {
                                    m_enumCharState = enumCharOfLogState.eD;
                                }
                                else
                                {
                                    m_enumCharState = enumCharOfLogState.eNormal;
                                }
                                str = str + arrStr[i];
                                break;
                            case enumCharOfLogState.eD:
                                // Spaces between the word and the separator are allowed and kept.
                                if (arrStr[i].ToString().ToLower() == " ")
                                {
                                    m_enumCharState = enumCharOfLogState.eD;
                                }
                                else if (arrStr[i].ToString() == "=" || arrStr[i].ToString() == ":")
                                {
                                    m_enumCharState = enumCharOfLogState.eEqual;
                                }
                                else
                                {
                                    m_enumCharState = enumCharOfLogState.eNormal;
                                }
                                str = str + arrStr[i];
                                break;
                            case enumCharOfLogState.eEqual:
                                // Spaces after the separator are kept; the first other character
                                // starts the value and is itself masked.
                                if (arrStr[i].ToString() == " ")
                                {
                                    m_enumCharState = enumCharOfLogState.eEqual;
                                    str = str + arrStr[i];
                                }
                                else
                                {
                                    m_enumCharState = enumCharOfLogState.ePass;
                                    str = str + "*";
                                }
                                break;
                            case enumCharOfLogState.ePass:
                                // The value ends at a space, ';', CR or LF; that ending character
                                // is kept and matching starts again.
                                if ((arrStr[i].ToString() == " ")
                                    || (arrStr[i].ToString() == ";")
                                    || (arrStr[i].ToString() == "\r")
                                    || (arrStr[i].ToString() == "\n"))
                                {
                                    m_enumCharState = enumCharOfLogState.eNormal;
                                    str = str + arrStr[i];
                                }
                                else
                                {
                                    m_enumCharState = enumCharOfLogState.ePass;
                                    str = str + "*";
                                }
                                break;
                        }
                    }
                    // Returned only when "password" was found; a value that runs to the end of the
                    // text is masked to its last character.
                    return str;
                }
                return strLog;
            }
            catch
            {
                // Ignored
            }
            // On any exception the text goes out unmasked.
            return strLog;
        }
        // ================================================================================================================
        private void WriteToBuffer(clsLogStruct log)
        {
            try
            {
                // Only queues; the entry is written by the next ReadBuffer pass or by Close.
                m_arrLog.Enqueue(log);
            }
            catch
            {
                // Ignored
            }
        }
        // ================================================================================================================
        private void WriteToTcp(string str)
        {
            try
            {
                // Does nothing without a TCP server, so SendTcp is silent when TCP is off.
                if (m_bByTcp)
                {
                    lock (m_objWriteLock) str = ConvertPasswordToStartIfHasPassword(str);
                    // Sent to every client the server holds in its authentication list, after
                    // masking.
                    m_TcpServer.SendMsgToAllAuthenticationClient(str);
                }
            }
            catch
            {
                // Ignored
            }
        }
        // ================================================================================================================
        private void WriteToFile(string str)
        {
            // The lock covers the size check, reopen and write, so AddRawLog and the loop never
            // use the writer at the same time.
            lock (m_objWriteLock) try
            {
                // Check file size to prevent from too big file
                string strFileName = m_strDirectory + (m_bDaily ? (m_strTodayDirectory + "\\") : "") + m_strFileName + m_strExtention;
                // If the file is not on disk, FileInfo.Length throws and the catch skips this
                // write.
                FileInfo fi = new FileInfo(strFileName);
                // The limit is 100 * 1024 * 1024 = 104,857,600 bytes; above it the writer is
                // closed and CreateFile reopens it.
                int iSize = 100 * 1024 * 1024;
                if (fi.Length > iSize)
                {
                    m_streamWriter.Close();
                    m_bFileIsCreated = false;
                    CreateFile();
                }
                // Start writing
                if (m_bFileIsCreated)
                {
                    // Masking happens here, so each line of the batch is masked in one pass.
                    m_streamWriter.WriteLine(ConvertPasswordToStartIfHasPassword(str));
                    // Flushed after each write, so data is on disk even if Close is never called.
                    m_streamWriter.Flush();
                }
            }
            catch
            {
                // Ignored
            }
        }
        // ================================================================================================================
        private void AddLog(string strType, string strLog, int iLevel, int iFrame)
        {
            // Shared by the typed Add*Log methods; every failure, such as a bad stack frame, is
            // swallowed and the entry dropped.
            try
            {
                // Log Level
                if (m_iLevelLog >= iLevel)
                {
                    // Time and sender are taken now, on the caller's thread, so they describe the
                    // call even though the file write comes up to 30 seconds later.
                    clsLogStruct log = new clsLogStruct(
                        CreateTimeHeader(),
                        strType,
                        CreateSenderHeader(iFrame),
                        strLog);
                    // The file copy goes through the queue, while the TCP copy below is sent at
                    // once.
                    WriteToBuffer(log);
                    
                    // The TCP line uses the same "date > type > log > sender" layout as the file.
                    if (m_bByTcp) WriteToTcp(log.m_strDate + " > " +
                                             log.m_strType + " > " +
                                             log.m_strLog + " > " +
                                             log.m_strSender + Environment.NewLine);
                }
            }
            catch
            {
                // Ignored
            }
        }
        // ================================================================================================================
        /// <summary>
        /// Send message to Tcp grant user
        /// </summary>
        /// <param name="strMsg">Message</param>
        /// <returns>无</returns>
        public void SendTcp(string strMsg)
        {
            // Sends text as is, without level filter or time header, but still masked.
            try
            {
                WriteToTcp(strMsg);
            }
            catch
            {
                // Ignored
            }
        }
        // ================================================================================================================
        /// <summary>
        /// Only add log.
        /// </summary>
        /// <param name="strLog">Log</param>
        public void AddRawLog(string strLog)
        {
            // Bypasses the queue and the level filter and writes on the caller's thread, so it can
            // reach the file before entries queued earlier.
            try
            {
                // Written exactly as given, with no time, type or sender fields.
                WriteToFile(strLog);
                if (m_bByTcp) WriteToTcp(strLog);
            }
            catch
            {
                // Ignored
            }
        }
        // ================================================================================================================
        /// <summary>
        /// Add Report Log
        /// </summary>
        /// <param name="strLog">Log</param>
        /// <param name="iLevel">Log Level that large than 0.</param>
        /// <param name="iFrame">Frame of stack, which is used to analysis sender name.</param>
        public void AddReportLog(string strLog, int iLevel = 1, int iFrame = 3)
        {
            // Report entries are typed "Info" and get a full stop added to the message.
            AddLog("Info", strLog + ".", iLevel, iFrame);
        }
        // ================================================================================================================
        /// <summary>
        /// Add Successful Log
        /// </summary>
        /// <param name="strLog">Log</param>
        /// <param name="iLevel">Log Level that large than 0.</param>
        /// <param name="iFrame">Frame of stack, which is used to analysis sender name.</param>
        public void AddSuccessfullyLog(string strLog, int iLevel = 1, int iFrame = 3)
        {
            AddLog("Success", strLog, iLevel, iFrame);
        }
        // ================================================================================================================
        /// <summary>
        /// Add Error Log
        /// </summary>
        /// <param name="strLog">Log</param>
        /// <param name="iLevel">Log Level that large than 0.</param>
        /// <param name="iFrame">Frame of stack, which is used to analysis sender name.</param>
        public void AddErrorLog(string strLog, int iLevel = 1, int iFrame = 3)
        {
            AddLog("Error", strLog, iLevel, iFrame);
        }
        // ================================================================================================================
        /// <summary>
        /// Add Exception Log
        /// </summary>
        /// <param name="strLog">Log</param>
        /// <param name="iLevel">Log Level that large than 0.</param>
        /// <param name="iFrame">Frame of stack, which is used to analysis sender name.</param>
        public void AddExceptionLog(string strLog, int iLevel = 1, int iFrame = 3)
        {
            AddLog("Exception", strLog, iLevel, iFrame);
        }
        // ================================================================================================================
        /// <summary>
        /// Add Report Log with a level given as an enum (eLogLevel, CCommon.eReportServerity, MessageTypes);
        /// the group or destination is not used.
        /// </summary>
        public void AddReportLog(string strLog, IConvertible level, IConvertible group)
        {
            // The enum is turned into its number, so eLogLevel.medium becomes 2; iFrame 4 skips
            // this extra frame to name the real caller.
            AddReportLog(strLog, level.ToInt32(null), 4);
        }
        // ================================================================================================================
        /// <summary>
        /// Add Exception Log with a level given as an enum; the group is not used.
        /// </summary>
        public void AddExceptionLog(string strLog, IConvertible level, IConvertible group)
        {
            // Same conversion and frame depth as the report overload above.
            AddExceptionLog(strLog, level.ToInt32(null), 4);
        }
        // ================================================================================================================
        /// <summary>
        /// Close File
        /// </summary>
        public void Close()
        {
            // After Close, m_bFileIsCreated is false, so later AddRawLog calls write nothing to
            // the file.
            try
            {
                // 寫入停止標記
                WriteToBuffer(new clsLogStruct("", "", "", "*************************"));
                // The stop banner is queued before the thread ends, so the final WriteBuffer below
                // writes it.
                WriteToBuffer(new clsLogStruct("", "", "", "*         Stop          *"));
                WriteToBuffer(new clsLogStruct("", "", "", "*************************"));
                // 終止迴圈
                m_bContinu = false;
                // m_bContinu is cleared first so the loop ends by itself; the thread is then
                // woken from its sleep (an abort could land mid-write and lose a dequeued batch),
                // and what is still queued is written here.
                if (m_thLog != null)
                {
                    // Interrupt wakes the thread from Sleep; its catch returns to the loop check,
                    // which now sees m_bContinu false and ends.
                    m_thLog.Interrupt();
                    m_thLog.Join();
                }
                // Runs after Join, so this drain cannot overlap with the loop's own.
                WriteBuffer();
                // 關閉檔案
                m_streamWriter.Close();
                m_bFileIsCreated = false;
                // 終止TCP
                if (m_bByTcp)
                {
                    // The server is closed last, after the remaining entries are on disk.
                    m_TcpServer.CloseTcpConnection();
                }
            }
            catch
            {
                // Ignored
            }
        }
    }
}
