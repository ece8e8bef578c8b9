/*
 * Applies an update staged in a tmp folder beside the executable and then removes that folder.
 * When MustCopy finds content to apply, it stops three Windows services, skipping any whose start
 * mode is Disabled, kills two applications by process name, waits, copies the tmp tree over the
 * executable's folder, waits again and restarts the same services in the same order. Each step
 * sits in its own try/catch, so a failure is logged and the remaining steps still run. All
 * progress goes to a static CLog created before Main runs.
 */
using System;
using System.Linq;
using System.Reflection;
using System.ServiceProcess;
using System.IO;
using System.Diagnostics;
using System.Management;
using System.Threading;

namespace TelraLix
{
    class Program
    {
        /// <summary>
        /// Created during type initialization, so the log file already exists when Main writes its
        /// first entry.
        /// </summary>
        static CLog m_log = new CLog();

        static void Main(string[] args)
        {
            m_log.AddReportLog("Start...", 1);

            string sStrTarget = GetTarget();
            m_log.AddReportLog("Target: " + sStrTarget, 1);
            string sStrTmp = sStrTarget + @"tmp\";
            m_log.AddReportLog("tmp: " + sStrTmp, 1);
            if (MustCopy(sStrTmp) == true)
            {
                ServiceController controlAltaNix = new ServiceController("AltaNixService");
                ServiceController controlNorvivexServer = new ServiceController("NorvivexServer");
                ServiceController controlNorvivexHW = new ServiceController("NorvivexHW64");

                try
                {
                    // Reads the service's start mode through WMI; a missing service makes Get
                    // throw, and the catch logs it and skips that service.
                    ManagementObject service = new ManagementObject("Win32_Service.Name='" + "NorvivexHW64" + "'");
                    service.Get();

                    if (service["StartMode"].ToString() != "Disabled")
                    {
                        // Waits with no timeout, so a service that never reaches Stopped blocks
                        // the updater here.
                        controlNorvivexHW.Stop();
                        controlNorvivexHW.WaitForStatus(ServiceControllerStatus.Stopped);
                        m_log.AddReportLog("Stop NorvivexHW service", 1);
                    }
                }
                catch (Exception ex)
                {
                    m_log.AddExceptionLog("Stop NorvivexHW service, " + ex.Message, 1);
                }
                
                try
                {
                    ManagementObject service = new ManagementObject("Win32_Service.Name='" + "NorvivexServer" + "'");
                    service.Get();

                    if (service["StartMode"].ToString() != "Disabled")
                    {
                        controlNorvivexServer.Stop();
                        controlNorvivexServer.WaitForStatus(ServiceControllerStatus.Stopped);
                        m_log.AddReportLog("Stop NorvivexServer service", 1);
                    }
                }
                catch (Exception ex)
                {
                    m_log.AddExceptionLog("Stop NorvivexServer service, " + ex.Message, 1);
                }

                try
                {
                    ManagementObject service = new ManagementObject("Win32_Service.Name='" + "AltaNixService" + "'");
                    service.Get();

                    if (service["StartMode"].ToString() != "Disabled")
                    {
                        controlAltaNix.Stop();
                        controlAltaNix.WaitForStatus(ServiceControllerStatus.Stopped);
                        m_log.AddReportLog("Stop AltaNix service", 1);
                    }
                }
                catch (Exception ex)
                {
                    m_log.AddExceptionLog("Stop AltaNix service, " + ex.Message, 1);
                }
                
                try
                {
                    // If Kill throws for one process, the remaining processes with that name are
                    // skipped; the message is logged as an Info entry, not an exception.
                    foreach (Process process in Process.GetProcessesByName("TelleBex"))
                    {
                        process.Kill();
                    }
                    // Logged even when no process with that name was running.
                    m_log.AddReportLog("Stop TelleBex App", 1);
                }
                catch (Exception ex)
                {
                    m_log.AddReportLog("Stop TelleBex App, " + ex.Message, 1);
                }
                
                try
                {
                    foreach (Process process in Process.GetProcessesByName("RenraDexTester"))
                    {
                        process.Kill();
                    }
                    m_log.AddReportLog("Stop RenraDexTester App", 1);
                }
                catch (Exception ex)
                {
                    m_log.AddReportLog("Stop RenraDexTester App, " + ex.Message, 1);
                }

                // Pause between stopping the programs and overwriting their files.
                Thread.Sleep(10000);

                // Files in tmp overwrite those at the same relative path in the executable's
                // folder, e.g. tmp\sub\a.dll replaces sub\a.dll.
                CopyFolder(sStrTmp, sStrTarget);

                Thread.Sleep(10000);

                try
                {
                    // Services restart in the same order they were stopped: NorvivexHW64,
                    // NorvivexServer, then AltaNixService.
                    ManagementObject service = new ManagementObject("Win32_Service.Name='" + "NorvivexHW64" + "'");
                    service.Get();

                    if (service["StartMode"].ToString() != "Disabled")
                    {
                        controlNorvivexHW.Start();
                        // Waits up to 30 seconds for the service to report Running; a service that
                        // fails to start is logged and the next one is still started.
                        controlNorvivexHW.WaitForStatus(ServiceControllerStatus.Running, TimeSpan.FromSeconds(30));
                        m_log.AddReportLog("Start NorvivexHW service", 1);
                    }
                }
                catch (Exception ex)
                {
                    m_log.AddExceptionLog("Start NorvivexHW service, " + ex.Message, 1);
                }

                try
                {
                    ManagementObject service = new ManagementObject("Win32_Service.Name='" + "NorvivexServer" + "'");
                    service.Get();

                    if (service["StartMode"].ToString() != "Disabled")
                    {
                        controlNorvivexServer.Start();
                        controlNorvivexServer.WaitForStatus(ServiceControllerStatus.Running, TimeSpan.FromSeconds(30));
                        m_log.AddReportLog("Start NorvivexServer service", 1);
                    }
                }
                catch (Exception ex)
                {
                    m_log.AddExceptionLog("Start NorvivexServer service, " + ex.Message, 1);
                }

                try
                {
                    ManagementObject service = new ManagementObject("Win32_Service.Name='" + "AltaNixService" + "'");
                    service.Get();

                    if (service["StartMode"].ToString() != "Disabled")
                    {
                        controlAltaNix.Start();
                        controlAltaNix.WaitForStatus(ServiceControllerStatus.Running, TimeSpan.FromSeconds(30));
                        m_log.AddReportLog("Start AltaNix service", 1);
                    }
                }
                catch (Exception ex)
                {
                    m_log.AddExceptionLog("Start AltaNix service, " + ex.Message, 1);
                }
            }
            else
            {
                m_log.AddReportLog("There aren't any new file to update.", 1);
            }

            // Runs in both branches, so a tmp folder holding only AltaNix.xml is deleted without
            // being copied.
            DeleteFolder(sStrTmp);
        }

        static string GetTarget()
        {
            string strAppDir = "";
            strAppDir = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location);
            // Adds a trailing backslash so callers can append folder names such as tmp\ directly.
            if (strAppDir[strAppDir.Length - 1] != '\\') strAppDir += "\\";
            return strAppDir;
        }

        static void CopyFolder(string sourceDir, string targetDir)
        {
            // A missing source is logged and nothing is copied; no exception reaches the caller.
            if (!Directory.Exists(sourceDir))
            {
                m_log.AddReportLog("Path is not found : " + sourceDir, 1);
            }
            else
            {
                try
                {
                    // CreateDirectory does nothing if the folder already exists, so copying into
                    // an existing tree is allowed.
                    Directory.CreateDirectory(targetDir);
                    m_log.AddReportLog("Dir is created: " + targetDir, 1);
                }
                catch { }
            
                foreach (string ss in Directory.GetFiles(sourceDir))
                {
                    string s = ss;
                    // Keeps only the file name, so each file lands directly in the matching target
                    // folder.
                    string d = Path.Combine(targetDir, Path.GetFileName(ss));

                    try
                    {
                        // Overwrite is on; a file that is locked or denied is logged and the loop
                        // goes on to the next file.
                        File.Copy(s, d, true);
                        m_log.AddReportLog("Copy file from " + s + " to " + d, 1);
                    }
                    catch (Exception ex)
                    {
                        m_log.AddExceptionLog("Copy file from " + s + " to " + d + ", " + ex.Message, 1);
                    }
                }
                // Recurses into each subfolder, creating the matching folder under the target
                // before copying its files.
                foreach (string dir in Directory.GetDirectories(sourceDir))
                {
                    CopyFolder(dir, Path.Combine(targetDir, Path.GetFileName(dir)));
                }
            }
        }

        static void DeleteFolder(string strDir)
        {
            try
            {
                // Recursive delete of the whole tmp tree; a failure such as a locked file is
                // logged as an Info entry.
                Directory.Delete(strDir, true);
                m_log.AddReportLog("Delete " + strDir, 1);
            }
            catch (Exception ex)
            {
                m_log.AddReportLog("Delete " + strDir + ", " + ex.Message, 1);
            }
        }

        /// <summary>
        /// Returns false when tmp is empty. It also returns false when tmp holds exactly one file
        /// named AltaNix.xml, even if subfolders exist. Any other content returns true.
        /// </summary>
        static bool MustCopy(string strDir)
        {
            try
            {
                // No tmp folder means there is nothing staged, so the update is skipped.
                if (!Directory.Exists(strDir))
                {
                    return false;
                }
                // Only the top level is listed; subfolder contents are not checked.
                String[] iArrayFiles = Directory.GetFiles(strDir);
                String[] iArrayDirs = Directory.GetDirectories(strDir);
                if (iArrayFiles.Count() == 0 && iArrayDirs.Count() == 0)
                {
                    return false;
                }
                else if (iArrayFiles.Count() == 1)
                {
                    if (Path.GetFileName(iArrayFiles[0]) == "AltaNix.xml")
                    {
                        return false;
                    }
                }
            }
            catch(Exception ex)
            {
                // If listing tmp throws, the exception is logged and the method falls through to
                // return true.
                m_log.AddExceptionLog(ex.Message, 1);
            }
            return true;
        }
    }
}
