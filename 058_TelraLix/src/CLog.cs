/*
 * Writes timestamped lines to a text log file next to the running assembly and rolls over to a new
 * file when the current one grows past a size limit. CreateFile opens the writer and shares the
 * directory, day folder and file name through fields with WriteToFile, which rebuilds the same
 * path on every write to check its size. The public Add*Log methods pass a type tag through
 * AddLog, which filters by level and adds a time and caller header before WriteToFile appends and
 * flushes. Every step swallows its own exceptions, so a logging failure never reaches the caller
 * and the line is simply lost.
 */
using System;
using System.Linq;
using System.IO;
using System.Reflection;

namespace TelraLix
{
    public class CLog
    {
        /// <summary>
        /// Base log folder, always ending in a backslash; in daily mode each day's files sit one
        /// folder below it.
        /// </summary>
        string m_strDirectory;
        string m_strTodayDirectory;
        /// <summary>
        /// File name without extension; CreateFile sets it and WriteToFile reuses it, so both must
        /// agree on the same path.
        /// </summary>
        string m_strFileName;
        StreamWriter m_streamWriter;
        bool m_bDaily = false;
        /// <summary>
        /// Only entries whose level is at most this value are written; with 1, a call at level 2 is
        /// dropped.
        /// </summary>
        int m_iLevelLog = 1;
        string m_strExtention = ".log";
        bool m_bHeader = true;
        /// <summary>
        /// Set once a writer is open and cleared on rollover or Close; WriteToFile writes nothing
        /// while it is false.
        /// </summary>
        bool m_bFileIsCreated = false;
        /// <summary>
        /// The constructor always turns on daily mode, so files go to
        /// Log\TelraLix\&lt;yyyy.MM.dd&gt;\ next to the assembly.
        /// </summary>
        public CLog()
        {
            try
            {
                m_bDaily = true;
                m_strDirectory = GetTarget() + @"Log\TelraLix\";
                CreateFile();
            }
            catch
            { }
        }

        string GetName()
        {
            try
            {
                // Builds a name like year.month.day_hour.minute.second.millisecond. Each new file
                // gets its own name unless two files are created in the same millisecond, in which
                // case the append-mode writer adds to the existing file.
                return DateTime.Now.Year.ToString("0000") + "." + DateTime.Now.Month.ToString("00") + "." + DateTime.Now.Day.ToString("00") + "_" + DateTime.Now.Hour.ToString("00") + "." + DateTime.Now.Minute.ToString("00") + "." + DateTime.Now.Second.ToString("00") + "." + DateTime.Now.Millisecond.ToString("000");
            }
            catch
            { }
            return "";
        }

        string GetTodayDirectory()
        {
            return DateTime.Now.Year.ToString("0000") + "." + DateTime.Now.Month.ToString("00") + "." + DateTime.Now.Day.ToString("00");
        }

        void CreateFile()
        {
            try
            {
                if (m_bDaily == true)
                {
                    m_strTodayDirectory = GetTodayDirectory();
                    if (Directory.Exists(m_strDirectory + m_strTodayDirectory + "\\") == false)
                    {
                        Directory.CreateDirectory(m_strDirectory + m_strTodayDirectory + "\\");
                    }

                    // Every folder under the base whose full path does not contain today's name is
                    // deleted with its contents, so only the current day's logs are kept.
                    string[] arrayStrDirs= Directory.GetDirectories(m_strDirectory);
                    for (int i = 0; i < arrayStrDirs.Length; i++)
                    {
                        if (arrayStrDirs[i].Contains(m_strTodayDirectory) == false)
                        {
                            Directory.Delete(arrayStrDirs[i], true);
                        }
                    }

                    m_strFileName = GetName();
                    // Opened in append mode, so reopening an existing name adds to it instead of
                    // truncating it.
                    m_streamWriter = new StreamWriter(m_strDirectory + m_strTodayDirectory + "\\" + m_strFileName + m_strExtention, true);
                    m_bFileIsCreated = true;
                }
                else
                {
                    if (Directory.Exists(m_strDirectory) == false)
                    {
                        Directory.CreateDirectory(m_strDirectory);
                    }
                    
                    m_streamWriter = new StreamWriter(m_strDirectory + m_strFileName + m_strExtention, true);
                    m_bFileIsCreated = true;
                }
                
                // The Start banner goes through WriteToFile, so it needs the writer and flag set
                // just above.
                if (m_bHeader == true)
                {
                    setHeader();
                }
            }
            catch
            { }
        }

        void setHeader()
        {
            try
            {
                WriteToFile("*************************");
                WriteToFile("*         Start         *");
                WriteToFile("*************************");
            }
            catch
            { }
        }

        string CreateTimeHeader()
        {
            DateTime DT = DateTime.Now;
            return DT.Year.ToString("0000") + "/" + DT.Month.ToString("00") + "/" + DT.Day.ToString("00") + " " + DT.Hour.ToString("00") + ":" + DT.Minute.ToString("00") + ":" + DT.Second.ToString("00") + ":" + DT.Millisecond.ToString("000");
        }

        string CreateSenderHeader(int iFrame)
        {
            System.Diagnostics.StackTrace stackTrace = new System.Diagnostics.StackTrace();
            // Frame 0 is this method, 1 is AddLog, 2 is the public Add*Log method and 3 is that
            // method's caller, which is why the default iFrame is 3. An index past the stack end
            // makes GetFrame return null, and AddLog's catch drops the line.
            MethodBase methodBase = stackTrace.GetFrame(iFrame).GetMethod();
            string strClass = methodBase.ReflectedType.Name;
            return "[" + strClass + "]." + "[" + methodBase.Name + "]";
        }

        string GetTarget()
        {
            string strAppDir = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location);
            if (strAppDir[strAppDir.Length - 1] != '\\') strAppDir += "\\";
            return strAppDir;
        }

        void WriteToFile(string str)
        {
            try
            {
                // Rebuilds the current file's path from the shared fields; the day folder is the
                // one cached at the last CreateFile, so a new date only takes effect at the next
                // rollover or new instance.
                string strPath = m_strDirectory + ((m_bDaily == true) ? m_strTodayDirectory + "\\" : "") + m_strFileName + m_strExtention;

                FileInfo fileinfo_tmp = new FileInfo(strPath);
                // At 104857600 bytes (100 × 1024 × 1024) the writer is closed and CreateFile opens
                // a new timestamped file, which also writes a new Start banner. If the file is
                // missing, reading Length throws and the line is dropped.
                if (fileinfo_tmp.Length > 104857600)
                {
                    m_streamWriter.Close();
                    m_bFileIsCreated = false;
                    CreateFile();
                }

                if (m_bFileIsCreated == true)
                {
                    m_streamWriter.WriteLine(str);
                    m_streamWriter.Flush();
                }
            }
            catch
            { }
        }

        void AddLog(string strType, string strLog, int iLevel, int iFrame)
        {
            try
            {
                // Lower numbers are more important; a line is kept only when its level is at or
                // below the threshold.
                if (iLevel <= m_iLevelLog)
                {
                    // Resulting line: time|type|message|[Class].[Method], with milliseconds after
                    // a colon in the time.
                    WriteToFile(CreateTimeHeader() + "|" + strType + "|" + strLog + "|" + CreateSenderHeader(iFrame));
                }
            }
            catch
            { }
        }

        public void AddRawLog(string strLog)
        {
            try
            {
                WriteToFile(strLog);
            }
            catch
            { }
        }
        
        public void AddReportLog(string strLog, int iLevel, int iFrame = 3)
        {
            // Only Info entries get a trailing period added to the message.
            AddLog("Info", strLog + ".", iLevel, iFrame);
        }

        public void AddSuccessfullyLog(string strLog, int iLevel, int iFrame = 3)
        {
            AddLog("Success", strLog, iLevel, iFrame);
        }

        public void AddErrorLog(string strLog, int iLevel, int iFrame = 3)
        {
            AddLog("Error", strLog, iLevel, iFrame);
        }

        public void AddExceptionLog(string strLog, int iLevel, int iFrame = 3)
        {
            AddLog("Exception", strLog, iLevel, iFrame);
        }

        public void Close()
        {
            try
            {
                WriteToFile("*************************");
                WriteToFile("*         Stop          *");
                WriteToFile("*************************");
                // After Close the flag is false, so later Add*Log calls on this instance write
                // nothing.
                m_streamWriter.Close();
                m_bFileIsCreated = false;
            }
            catch
            { }
        }
    }
}
