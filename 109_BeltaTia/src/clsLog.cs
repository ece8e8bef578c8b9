using System;
using System.IO;

namespace BeltaTia
{
    class clsLog
    {
        private StreamWriter m_SWriter;
        /// <summary>
        /// strAppTarget must end in a backslash, as GetTarget ensures, because the path is built by
        /// concatenation.
        /// </summary>
        public clsLog(string strAppTarget, string strFileName)
        {
            string strFullPath = GetLogPath(strAppTarget);
            if (!Directory.Exists(strFullPath))
            {
                Directory.CreateDirectory(strFullPath);
            }
 
            strFullPath = strFullPath + strFileName;
            
            if (File.Exists(strFullPath))
            {
                File.Delete(strFullPath);
            }

            m_SWriter = new StreamWriter(strFullPath);
        }

        private string GetLogPath(string strAppTarget)
        {
            string strLogPath = strAppTarget + @"Log\Fax\";
            if (!Directory.Exists(strLogPath))
            {
                Directory.CreateDirectory(strLogPath);
            }

            return strLogPath;
        }

        public void AddLog(string strLog)
        {
            DateTime dt = DateTime.Now;
            string strTime;

            // Local time, zero-padded, in the order year/month/day hour:minute:second on a 24-hour
            // clock.
            strTime = dt.Year.ToString("0000") + "/" +
                      dt.Month.ToString("00") + "/" +
                      dt.Day.ToString("00") + " " +
                      dt.Hour.ToString("00") + ":" +
                      dt.Minute.ToString("00") + ":" +
                      dt.Second.ToString("00");

            m_SWriter.WriteLine(strTime + " > " + strLog);
            m_SWriter.Flush();
        }

        public void Close()
        {
            m_SWriter.Close();
        }
    }
}
