/*
 * Writes text lines to a log arranged by date: a folder per month under the log file's directory
 * and a file per day, split into numbered parts when a part grows past a size limit. Init resolves
 * the paths, opens today's file and starts a background thread that deletes logs older than a set
 * number of days every five minutes. Each Log call takes a lock, checks for a day change or size
 * overflow, switches files if needed, then writes and flushes one line. Done stops the cleanup
 * thread and closes the writer.
 */
using System;
using System.Linq;
using System.IO;
using System.Threading;

namespace Generals
{
    public class CTxtDateLog
    {
        private string _fullFilename;
        private string _baseFilename;
        private string _filePath;
        private long _currentFileSize;
        private int _maxFileSize;
        private StreamWriter _writer;
        private string _currentFilename;
        private object _lockObject;
        private Thread _trdDeleteLog;

        private string _currentMonth = "";
        private string _currentDay = "";
        /// <summary>
        /// Part number of today's file; the full path is
        /// &lt;dir&gt;\yyyy-MM\&lt;base&gt;_yyyy-MM-dd_&lt;n&gt;.txt.
        /// </summary>
        private int _todayMaxFileIndex = 1;
        private int _myKeepLogDayCount = 30;

        private volatile bool _trdDeleteLogTerminated = false;
        /// <summary>
        /// Lets Done wake the cleanup thread out of its five-minute wait at once instead of waiting
        /// for the timeout.
        /// </summary>
        private readonly AutoResetEvent _trdDeleteLogWaitEvent = new AutoResetEvent(false);

        public delegate void TxtLogHandler(CLogInfo logInfo);

        public static string GetLogString(CLogInfo logInfo)
        {
            return GetLogString(logInfo.LogDateTime, logInfo.Logtype, logInfo.Sender, logInfo.Msg);
        }

        public const string DELIMETER = "  |  ";
        public const string STARTLINE = "> ";

        public static string GetLogString(DateTime logDateTime, CLogType.LogType logType, string stSender, string logMsg)
        {
            // Gives a line shaped "> yyyy/MM/dd  |  HH:mm:ss  |  message  |  type  |  sender".
            string st = STARTLINE + string.Format("{0:yyyy/MM/dd}", logDateTime) + DELIMETER
                + string.Format("{0:HH:mm:ss}", logDateTime) + DELIMETER
                + logMsg + DELIMETER
                + CLogType.GetTxtLogTypeName(logType) + DELIMETER
                + stSender;
            return st;
        }

        public bool Init(string filename, int keepLogDayCount, int maxFileSize)
        {
            _maxFileSize = maxFileSize;
            try
            {
                _myKeepLogDayCount = keepLogDayCount;
                _currentFileSize = 0;
                _todayMaxFileIndex = 1;
                _trdDeleteLogTerminated = false;

                // The counters are reset before this check, but the lock object is not created, so
                // after a false return Log fails instead of writing.
                if (filename == "") return false;

                var ext = Path.GetExtension(filename);
                if (ext != null)
                {
                    // The extension test ignores case; "app.log" becomes "app.log.txt" while
                    // "app.TXT" is kept as is.
                    if (ext.ToUpper() != ".TXT") filename += ".txt";
                }
                else filename += ".txt";

                _lockObject = new object();
                _fullFilename = filename;
                _baseFilename = Path.GetFileNameWithoutExtension(_fullFilename);
                _filePath = Path.GetDirectoryName(Path.GetFullPath(_fullFilename));
                _currentMonth = "";
                _currentDay = "";
                // The cleanup thread starts only if the first file opened, so a failed Init leaves
                // no thread running.
                if (CheckAndOpenLogFile())
                {
                    _trdDeleteLog = new Thread(TrdDeleteLogProc);
                    _trdDeleteLog.IsBackground = true;
                    _trdDeleteLog.Start();
                    return true;
                }
                return false;
            }
            catch (Exception)
            {
                return false;
            }
        }

        public void Done()
        {
            try
            {
                if (_trdDeleteLog != null)
                {
                    _trdDeleteLogTerminated = true;
                    _trdDeleteLogWaitEvent.Set();
                    _trdDeleteLog.Join();
                    _trdDeleteLog = null;
                }
                // If Init never opened a writer this throws, and the empty catch hides it.
                _writer.Close();
            }
            catch (Exception)
            {
            }
        }

        private bool CheckAndOpenLogFile()
        {
            string newDay = string.Format("{0:yyyy-MM-dd}", DateTime.Now);
            // Clearing _currentDay in Init makes this true on the first call, which opens the
            // first file.
            if (_currentDay != newDay || (_currentFileSize > _maxFileSize))
            {
                string newMonth = string.Format("{0:yyyy-MM}", DateTime.Now);
                if (newMonth != _currentMonth)
                {
                    _currentMonth = newMonth;
                    if (!Directory.Exists(_filePath + "\\" + _currentMonth))
                        Directory.CreateDirectory(_filePath + "\\" + _currentMonth);
                }

                _currentDay = newDay;
                // The folder was created above, so the scan fails only on I/O errors; a false
                // return stops the write.
                if (!GetMaxFileIndex(_filePath + "\\" + newMonth, _baseFilename + "_" + _currentDay, ref _todayMaxFileIndex))
                    return false;

                string newFilename = _filePath + "\\" + newMonth + "\\" + _baseFilename + "_" + _currentDay + "_" + _todayMaxFileIndex.ToString() + ".txt";
                if (File.Exists(newFilename))
                {
                    FileInfo fi = new FileInfo(newFilename);
                    _currentFileSize = fi.Length;
                    // An existing part already over the limit is skipped; with a limit of 1000 and
                    // part 3 at 1020 bytes, part 4 is opened. This also handles a size rollover,
                    // since the scan returns the part in use.
                    if (_currentFileSize > _maxFileSize)
                    {
                        _todayMaxFileIndex++;
                        newFilename = _filePath + "\\" + newMonth + "\\" + _baseFilename + "_" + _currentDay + "_" + _todayMaxFileIndex.ToString() + ".txt";
                    }
                }
                else _currentFileSize = 0;

                if (!ChangeFile(newFilename))
                    return false;
            }
            return true;
        }

        public bool Log(string stLog)
        {
            bool b = false;
            try
            {
                lock (_lockObject)
                {
                    if (CheckAndOpenLogFile() == false) return false;
                    _writer.WriteLine(stLog);
                    _writer.Flush();
                    // Adds the character count without the line break, so the tracked size is an
                    // estimate and a part can go over the limit by one line before the next call
                    // rolls it.
                    _currentFileSize += stLog.Length;
                    b = true;
                }

            }
            catch (Exception)
            {
                b = false;
            }

            return b;
        }

        public bool Log(DateTime logDateTime, CLogType.LogType logType, string stSender, string stLogMsg, string channelId = "", string nodeName = "")
        {
            return Log(GetLogString(logDateTime, logType, stSender, stLogMsg));
        }

        private bool ChangeFile(string newFilename)
        {
            bool b = false;
            try
            {
                _currentFilename = newFilename;
                if (_writer != null)
                {
                    _writer.Close();
                    _writer = null;
                }
                // Opens in append mode, so restarting on the same day continues the last part
                // rather than truncating it.
                _writer = new StreamWriter(_currentFilename, true);

                b = true;

            }
            catch (Exception)
            {
                b = false;
            }

            return b;
        }

        private void TrdDeleteLogProc()
        {
            while (!_trdDeleteLogTerminated)
            {
                try
                {
                    // The cutoff is today minus the keep count; its first seven characters name
                    // the cutoff month folder.
                    string deleteDayDir = string.Format("{0:yyyy-MM-dd}", DateTime.Now.AddDays(-_myKeepLogDayCount));
                    string deleteMonthDir = deleteDayDir.Substring(0, 7);   // "yyyy-MM"

                    // GetDirectories returns full paths, so they are compared with the full cutoff
                    // path; yyyy-MM names sort in date order, and any subfolder of the log
                    // directory that sorts lower is removed with everything in it.
                    var folder = Directory.GetDirectories(_filePath).Where(r => string.Compare(r, _filePath + "\\" + deleteMonthDir, StringComparison.OrdinalIgnoreCase) < 0);
                    foreach (var spath in folder)
                    {
                        Directory.Delete(spath, true);
                    }

                    if (Directory.Exists(_filePath + "\\" + deleteMonthDir))
                    {
                        string[] files = Directory.GetFiles(_filePath + "\\" + deleteMonthDir);
                        // Files of the cutoff day itself are kept: "<base>_<day>_1.txt" sorts
                        // after "<base>_<day>.txt" because '_' sorts after '.', while earlier days
                        // sort lower and are deleted.
                        var fl = files.Where(r => string.Compare(r, _filePath + "\\" + deleteMonthDir + "\\" + _baseFilename + "_" + deleteDayDir + ".txt", StringComparison.OrdinalIgnoreCase) < 0);
                        foreach (var fileName in fl)
                        {
                            File.Delete(fileName);
                        }
                        // This non-recursive delete fails while files remain in the folder, and
                        // the empty catch ignores that, so a month folder is removed only once it
                        // is empty.
                        if (Directory.GetDirectories(_filePath + "\\" + deleteMonthDir).Length == 0)
                            Directory.Delete(_filePath + "\\" + deleteMonthDir);
                    }
                }
                catch
                {
                }
                // The wait returns early when Done sets the event, and the loop then sees the
                // terminate flag.
                _trdDeleteLogWaitEvent.WaitOne(300000); // 5 minutes
            }
            return;
        }

        /// <summary>
        /// Takes the highest integer after the last underscore among matching names, defaulting to
        /// 1; for parts _1 and _3 it returns 3, and names whose tail does not parse as an integer
        /// are ignored.
        /// </summary>
        private bool GetMaxFileIndex(string filesPath, string baseFilename, ref int maxFileIndex)
        {
            bool b = false;
            try
            {
                DirectoryInfo dirInfo = new DirectoryInfo(filesPath);
                FileInfo[] fileInfos = dirInfo.GetFiles(baseFilename + "*.txt");
                maxFileIndex = 1;
                foreach (FileInfo fileInfo in fileInfos)
                {
                    string stFilename = Path.GetFileNameWithoutExtension(fileInfo.FullName);
                    int i = stFilename.LastIndexOf("_", StringComparison.OrdinalIgnoreCase);
                    if (i >= 0)
                    {
                        string s = stFilename.Substring(i + 1, stFilename.Length - (i + 1));
                        int j;
                        if (int.TryParse(s, out j))
                        {
                            if (j > maxFileIndex) maxFileIndex = j;
                        }
                    }
                }
                b = true;
            }
            catch (Exception)
            {
                b = false;
            }
            return b;
        }
    }
}
