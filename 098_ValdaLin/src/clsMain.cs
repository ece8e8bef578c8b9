/*
 * Startup and remote command handling. Main creates the log manager, hooks its TCP command handler
 * and reads an XML message document into g_XmlGroupSubject. Given a connection string as the first
 * argument, it creates the SQL manager and the archive, waits until the archive server connection
 * succeeds, then creates the recorder server manager. The static fields are shared by other
 * classes, which log through clsMain.g_LogMng directly. Logged-in clients can request the
 * connection string in encrypted form, or trigger a reread of the archive settings and recorder
 * servers.
 */
using MSIAuthentication;
using MSIEncryption;
using MSILog;
using BRIREVEL;
using LanriLio;
using System;
using System.IO;
using System.Reflection;

namespace ValdaLin
{
    class clsMain
    {
        public static CXmlStructure.SubjectXmlDoc g_XmlGroupSubject = new CXmlStructure.SubjectXmlDoc();
        static CProjectPresentation m_ProjectPresentation = new CProjectPresentation();
        public static clsLog g_LogMng = null;
        public static clsSqlManager g_SqlMng;
        public static clsArchive g_Archive;
        public static clsRecorderServerManager g_RSMng;
        public static string g_strConnectionString;
        static void Main(string[] args)
        {
            // Must be created first, because the other classes call clsMain.g_LogMng directly.
            g_LogMng = new clsLog("ValdaLin", true, 2021);
            g_LogMng.m_eventTcpReceived += G_LogMng_m_eventTcpReceived;
            string strMessage = "";
            bool bOk = CMsgXmlReader.Read(ref strMessage, ref g_XmlGroupSubject, "THW64Message");
            // A failed XML read is only logged; startup continues either way.
            if (bOk)
                g_LogMng.AddReportLog("Read Xml file successfully", 1, 3);
            else
                g_LogMng.AddReportLog("Error in Read Xml file : " + strMessage, 1, 3);
            // Without an argument, the SQL, archive and recorder server managers stay null, and
            // commands that use them throw inside the handler, which logs the exception.
            if (args.Length > 0)
            {
                g_strConnectionString = args[0];
                m_ProjectPresentation.ProjectStatus(g_LogMng, CProjectPresentation.eProjects.queueManager, CProjectPresentation.eProjectStatus.Run);
                
                g_SqlMng = new clsSqlManager(g_strConnectionString);

                g_Archive = new clsArchive(g_strConnectionString);

                // Retries once a second with no limit, so g_RSMng is not created until the archive
                // server accepts the connection.
                while (!g_Archive.ConnectToArchiveServer())
                {
                    g_LogMng.AddReportLog("Can not Connect to Archive Server : " + g_Archive.m_Setting.GetArchiveServerName(), 1, 3);
                    System.Threading.Thread.Sleep(1000);
                }
                g_LogMng.AddReportLog("Connected to Archive Server : " + g_Archive.m_Setting.GetArchiveServerName(), 1, 3);


                g_RSMng = new clsRecorderServerManager();

            }
            else
            {
                g_LogMng.AddErrorLog("Error in calling the program, arguments is not correct", 1, 3);
            }
        }
        /// <summary>
        /// Replies only to clients in the eLogin state. Commands match case-insensitively, except
        /// "?", which must match exactly. "updatesetting!" rereads the archive settings, echoes
        /// them with the password masked, and rereads the recorder servers even when the settings
        /// read failed.
        /// </summary>
        private static void G_LogMng_m_eventTcpReceived(clsAcceptableClient acpClient, string strMsg)
        {
            try
            {
                if (acpClient.m_State == clsAcceptableClient.eClientState.eLogin)
                {
                    if (strMsg == "?")
                    {
                        acpClient.SendMsg("cs?              : Get ConnectionString");
                        acpClient.SendMsg("UpdateSetting!   : Update Setting from SQL");
                    }
                    else if (strMsg.ToLower() == "cs?")
                    {
                        // The reply carries the connection string after clsStringCipher.Encrypt,
                        // not the raw text.
                        acpClient.SendMsg("cs : " + clsStringCipher.Encrypt(g_strConnectionString, "CIPHER_KEY_PLACEHOLDER"));
                    }
                    else if (strMsg.ToLower() == "updatesetting!")
                    {
                        if (g_Archive.m_Setting.ReadSetting())
                        {
                            acpClient.SendMsg("Read Setting : ");
                            acpClient.SendMsg("   -ArchiveServerName     : " + g_Archive.m_Setting.GetArchiveServerName());
                            acpClient.SendMsg("   -ArchiveServerUsername : " + g_Archive.m_Setting.GetArchiveServerUsername());
                            acpClient.SendMsg("   -ArchiveServerPassword : ********");
                            acpClient.SendMsg("   -ArchiveServerPath     : " + g_Archive.m_Setting.GetArchivePath());
                            acpClient.SendMsg("   -ArchiveserverSize     : " + g_Archive.m_Setting.GetArchiveSize().ToString());

                        }
                        else
                        {
                            acpClient.SendMsg("error in Update Setting");
                        }

                        g_RSMng.RereadRecorderServerFromSql();
                    }
                    else
                    {
                        acpClient.SendMsg("Invalid Command");
                    }
                }

            }
            catch (Exception exp)
            {
                g_LogMng.AddExceptionLog(exp.Message, 1, 3);
            }
        }

        /// <summary>
        /// Returns the executing assembly's folder with a trailing backslash, so C:\App becomes
        /// C:\App\; an empty directory name stays empty.
        /// </summary>
        public static string GetTarget()
        {
            string strTarget = "";
            Assembly assem = Assembly.GetExecutingAssembly();
            strTarget = Path.GetDirectoryName(assem.Location);
            if (strTarget.Length > 0)
            {
                if (!strTarget.EndsWith(@"\"))
                {
                    strTarget = strTarget + @"\";
                }
            }
            return strTarget;
        }


        /// <summary>
        /// Wraps clsAuthentication.IsAuthenticated, passing false as its last argument. It logs the
        /// computer and user name but not the password, and an unauthenticated result or an
        /// exception produces an error log and a false return.
        /// </summary>
        public static bool ConnectToTheComputer(string strComputerName, string strUserName, string strPassword, bool bIPTest)
        {
            try
            {
                g_LogMng.AddReportLog("ComputerName : " + strComputerName + ", Username     : " + strUserName, 1, 3);
                bool bIsAuthenticated = clsAuthentication.IsAuthenticated(strComputerName, strUserName, strPassword, bIPTest, false);
                if (!bIsAuthenticated)
                {
                    g_LogMng.AddErrorLog("connect to the computer " + strComputerName, 1, 3);
                }
                return bIsAuthenticated;
            }
            catch (Exception exp)
            {
                g_LogMng.AddExceptionLog("connect to the computer " + strComputerName + ". ex: " + exp.Message, 1, 3);
                return false;
            }
        }
    }
}
