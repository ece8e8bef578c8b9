/*
 * Takes a connection string as the first command-line argument, reports the project as running and
 * passes the string to the offline cartable processing. The logger created at startup also raises
 * TCP messages, and the handler returns the encrypted connection string to logged-in clients that
 * ask for it.
 */
using TelsaCartableFinder;
using MSIEncryption;

using LanriLio;
using BRIREVEL;
using MSILog;
using System;

namespace TelsaOfflineCartable
{
    class clsMain
    {
        public static clsLog m_LogMng;
        private static CProjectPresentation m_ProjectPresentation = new CProjectPresentation();
        /// <summary>
        /// Set only from args[0], so it stays null when the program starts without arguments.
        /// </summary>
        private static string m_strConnectionString;

        static void Main(string[] args)
        {
            m_LogMng = new clsLog("TelsaOfflineCartable", true, 2030);
            m_LogMng.m_eventTcpReceived += M_LogMng_m_eventTcpReceived;
            // Only the first argument is read, and any others are ignored.
            if (args.Length != 0)
            {
                m_strConnectionString = args[0];
                m_LogMng.AddReportLog("Connection string received", 1, 3);
                m_ProjectPresentation.ProjectStatus(m_LogMng, CProjectPresentation.eProjects.TelsaOfflineCartable, CProjectPresentation.eProjectStatus.Running);
                TelsaCartableFinder.clsMain.OfflineProcessCartable(m_LogMng, m_strConnectionString);
            }
            else
            {
                m_LogMng.AddErrorLog("Error in calling the program, arguments is not correct", 1, 3);
            }
        }

        private static void M_LogMng_m_eventTcpReceived(clsAcceptableClient c, string strMsg)
        {
            try
            {
                // Clients in any other state get no reply at all.
                if (c.m_State == clsAcceptableClient.eClientState.Login)
                {
                    //Команда для получения подключения к базе данных
                    if (strMsg == "?")
                    {
                        c.SendMsg("cs?              : Get ConnectionString");
                    }
                    else if (strMsg.ToLower() == "cs?")
                    {
                        // The command match ignores case, so "CS?" gives the same reply.
                        c.SendMsg("cs : " + clsStringCipher.Encrypt(m_strConnectionString, "ENCRYPTION_KEY_PLACEHOLDER"));
                    }
                    else
                    {
                        c.SendMsg("Invalid Command");
                    }
                }
            }
            catch (Exception ex)
            {
                // Failures from encrypting or sending are logged and not rethrown.
                m_LogMng.AddExceptionLog(ex.Message, 1, 3);
            }
        }
    }
}
