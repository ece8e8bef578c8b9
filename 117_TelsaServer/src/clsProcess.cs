/*
 * Supervises one executable in the same folder as the running assembly, launching it with a hidden
 * window and the connection string as its only argument. Start, Stop and Restart all consult IsRun
 * first, which reads the exit state of a single Process object reused across launches. Each
 * outcome goes to the shared TelsaServer log, and failures are logged and turned into a false
 * result rather than thrown.
 */
using System;
using System.Diagnostics;
using System.Threading;
using PELRAVELLog;

namespace TelsaServer
{
    class clsProcess
    {
        private string m_strName;
        private string m_strConnectionString;
        /// <summary>
        /// Returns the executing assembly's folder with a trailing backslash, so C:\Svc becomes
        /// C:\Svc\ and a file name can be appended directly; an empty folder stays empty.
        /// </summary>
        private string GetTarget()
        {
            string strPath = "";
            System.Reflection.Assembly myAssembly = System.Reflection.Assembly.GetExecutingAssembly();
            strPath = System.IO.Path.GetDirectoryName(myAssembly.Location);
            if (strPath.Length > 0)
            {
                if (!strPath.EndsWith("\\"))
                {
                    strPath = strPath + "\\";
                }
            }
            return strPath;
        }
        private Process m_Process = new Process();
        public clsProcess(string strName, string strConnectionString)
        {
            m_strName = strName;
            m_strConnectionString = strConnectionString;
            m_Process.StartInfo.WindowStyle = ProcessWindowStyle.Hidden;
            m_Process.StartInfo.FileName = GetTarget() + m_strName;
            // The quotes keep a connection string that contains spaces together as one argument.
            string strArg = "\"" + m_strConnectionString + "\"";
            m_Process.StartInfo.Arguments = strArg;
        }

        public string GetName()
        {
            return m_strName;
        }
        public bool Start()
        {
            if (IsRun())
            {
                TelsaServer.m_LogFile.AddReportLog(m_strName + " is running.", 1, 3);
                return true;
            }
            try
            {
                m_Process.Start();
                TelsaServer.m_LogFile.AddReportLog(", Strat process sucessfully.", 1, 3);
                return true;
            }
            catch (Exception ex)
            {
                TelsaServer.m_LogFile.AddExceptionLog(" ex in Start " + m_strName + ", " + ex.Message, 1, 3);
                return false;
            }
        }
        public bool Stop()
        {
            if (IsRun() == false)
            {
                TelsaServer.m_LogFile.AddReportLog(m_strName + " is not running.", 1, 3);
                return true;
            }
            try
            {

                m_Process.Kill();
                TelsaServer.m_LogFile.AddReportLog(" Kill the process " + m_strName + " successfully.", 1, 3);
                return true;
            }
            catch (Exception ex)
            {
                TelsaServer.m_LogFile.AddExceptionLog(" ex in kill process " + m_strName + ", " + ex.Message, 1, 3);
                return false;
            }


        }
        public bool Restart()
        {
            // The results of Stop and Start are ignored, so Restart returns true even if either
            // failed.
            Stop();
            // The pause gives the killed process time to exit; otherwise IsRun inside Start could
            // still see it running and skip the launch.
            Thread.Sleep(1000);
            Start();
            return true;
        }


        public bool IsRun()
        {
            try
            {
                // Before the first successful Start no process is associated, so HasExited throws
                // and the catch below reports it as not running.
                if (m_Process.HasExited)
                {
                    TelsaServer.m_LogFile.AddReportLog(" The process " + m_strName + " is not running.", 1, 3);
                    return false;
                }
                else
                {
                    TelsaServer.m_LogFile.AddReportLog(" The process " + m_strName + " is running.", 1, 3);
                    return true;
                }
            }
            catch (Exception ex)
            {
                TelsaServer.m_LogFile.AddExceptionLog(ex.Message, 1, 3);
                return false;
            }
        }

    }
}
