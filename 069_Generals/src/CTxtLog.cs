/*
 * Writes text lines to numbered files "<name>_<n>.txt" beside the given path, moving to the next
 * number when the counted size passes a limit and deleting the lowest-numbered file once too many
 * exist. Init scans existing files for the lowest and highest numbers and appends to the highest,
 * so numbering continues across restarts. Log takes a lock, rolls over if needed, then writes and
 * flushes one line; Done closes the writer.
 */
using System;
using System.IO;

namespace Generals
{
    public class CTxtLog
    {
        #region Global Variables
        private string _fullFilename;
        private string _filename;
        private string _filePath;

        private StreamWriter _writer;

        private int _maxFileCount;
        private int _maxFileSize;
        private int _currentFileIndex;
        private string _currentFilename;
        private long _currentFileSize;
        private int _minFileIndex;
        private object _lockObject;
        #endregion

        #region Delegate definition
        public delegate void OnLogHandler(CLogType.LogType logtype, string sender, string logMsg);

        public delegate void TxtLogHandler(CLogInfo logInfo);
        #endregion

        public const string DELIMETER = " ";

        public static string GetLogString(CLogInfo logInfo)
        {
            return GetLogString(logInfo.LogDateTime, logInfo.Logtype, logInfo.Sender, logInfo.Msg);
        }

        public static string GetLogString(DateTime logDateTime, CLogType.LogType logType, string stSender, string logMsg, string channelId="", string nodeName="")
        {
            // Fields are joined by single spaces as date, time, type, sender, nodeName, channelId,
            // message; empty node or channel values leave double spaces.
            string st = string.Format("{0:yyyy/MM/dd}", logDateTime) + DELIMETER
                + string.Format("{0:HH:mm:ss}", logDateTime) + DELIMETER
                + CLogType.GetTxtLogTypeName(logType) + DELIMETER +
                 stSender+" "+nodeName+" "+channelId+" " +logMsg;
            return st;
        }

        public bool Init(string filename, int maxFileSize, int maxFileCount)
        {
            bool b = false;
            _maxFileCount = maxFileCount;
            _maxFileSize = maxFileSize;
            try
            {
                if (filename == "") return false;
                var ext = Path.GetExtension(filename);
                // A name without .txt in any case gets ".txt" added, so "app.log" becomes
                // "app.log.txt".
                if(ext==null)  filename += ".txt";
                else if (ext.ToUpper() != ".TXT") filename += ".txt";

                _lockObject = new object();
                _fullFilename = filename;
                _filename = Path.GetFileNameWithoutExtension(_fullFilename);
                _filePath = Path.GetDirectoryName(Path.GetFullPath(_fullFilename));
                // If the scan throws part way, the indices keep what was found before the error,
                // starting from 1 and -1.
                GetMinMaxFileIndexs(ref _minFileIndex, ref _currentFileIndex);
                _currentFilename = _filePath + "\\" + _filename + "_" + _currentFileIndex.ToString() + ".txt";
                _writer = new StreamWriter(_currentFilename, true);
                FileInfo fi = new FileInfo(_currentFilename);
                // Starting from the existing file's length makes rollover count bytes already
                // written before a restart.
                _currentFileSize = fi.Length;
                fi = null;
                b = true;


            }
            catch (Exception)
            {
                b = false;
            }
            return b;
        }

        public void Done()
        {
            try
            {
                _writer.Close();
                _writer = null;
                // With the lock object null, later Log calls throw inside the try and return
                // false.
                _lockObject = null;
            }
            catch (Exception)
            {
            }
        }

        public static CLogInfo GetLogInfo(DateTime logDateTime, CLogType.LogType logType, string stSender, string logMsg)
        {
            CLogInfo logInfo = new CLogInfo();
            logInfo.LogDateTime = logDateTime;
            logInfo.Logtype = logType;
            logInfo.Sender = stSender;
            logInfo.Msg = logMsg;
            return logInfo;
        }

        public bool Log(string stLog)
        {
            bool b = false;
            try
            {
                lock (_lockObject)
                {
                    // The size is checked before writing, so a file can end up over the limit by
                    // one line.
                    if (_currentFileSize > _maxFileSize)
                    {
                        if (ChangeFile() == false)
                            return false;
                    }
                    _writer.WriteLine(stLog);
                    _currentFileSize += stLog.Length;
                    _writer.Flush();
                    b = true;
                }

            }
            catch (Exception)
            {
                b = false;
            }

            return b;
        }

        public bool Log(DateTime logDateTime, CLogType.LogType logType, string stSender, string stLogMsg, string channelId="", string nodeName="")
        {
            return Log(GetLogString(logDateTime, logType, stSender, stLogMsg, channelId, nodeName));
        }

        private bool ChangeFile()
        {
            bool b = false;
            try
            {
                _currentFilename = _filePath + "\\" + _filename + "_" + (_currentFileIndex + 1).ToString() + ".txt";
                if (_writer != null) _writer.Close();
                _writer = null;
                _writer = new StreamWriter(_currentFilename, true);
                _currentFileIndex++;
                _currentFileSize = 0;
                int i = 0;
                // A minimum of -1 means the scan at Init found no numbered files; treating it as 1
                // with a count of 1 means nothing is deleted unless maxFileCount is 1 or less.
                if (_minFileIndex == -1)
                {
                    _minFileIndex = 1;
                    i = 1;
                }
                else i = _currentFileIndex - _minFileIndex;
                try
                {
                    // With maxFileCount 3 and files 1 to 3, opening file 4 gives 4 - 1 = 3, so
                    // file 1 is deleted and the minimum becomes 2, leaving three files.
                    if (i >= _maxFileCount)
                    {
                        string stDelFile = _filePath + "\\" + _filename + "_" + _minFileIndex.ToString() + ".txt";
                        // The minimum moves on before the delete, so a file whose delete fails is
                        // not tried again.
                        _minFileIndex++;
                        if (File.Exists(stDelFile)) File.Delete(stDelFile);
                    }
                }
                catch (Exception)
                {
                }
                b = true;

            }
            catch (Exception)
            {
                b = false;
            }

            return b;
        }

        
        private bool GetMinMaxFileIndexs(ref int minFileIndex, ref int maxFileIndex)
        {
            bool b = false;
            try
            {
                DirectoryInfo dirInfo = new DirectoryInfo(_filePath);
                FileInfo[] fileInfos = dirInfo.GetFiles(_filename + "*.txt");
                maxFileIndex = 1;
                minFileIndex = -1;
                for (int Count = 0; Count < fileInfos.Length; Count++)
                {
                    string stFilename = fileInfos[Count].FullName;
                    stFilename = Path.GetFileNameWithoutExtension(stFilename);
                    if (stFilename.Length > _filename.Length)
                    {
                        // Strips the base name and requires the next character to be '_', so for
                        // base "log" a file "logger_1.txt" is skipped.
                        stFilename = stFilename.Substring(_filename.Length, stFilename.Length - _filename.Length);
                        if (stFilename.Substring(0, 1) == "_")
                        {
                            // A tail that is not an integer, such as "log_old.txt", throws here
                            // and the scan returns false; with log_2 and log_5 the result is
                            // minimum 2, maximum 5.
                            int idx = Convert.ToInt32(stFilename.Substring(1, stFilename.Length - 1));
                            if (minFileIndex == -1) minFileIndex = idx;
                            else
                            {
                                if (idx < minFileIndex) minFileIndex = idx;
                            }
                            if (idx > maxFileIndex) maxFileIndex = idx;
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
