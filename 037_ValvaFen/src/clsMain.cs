/*
 * Entry point that takes the connection string as its first argument and starts the file and
 * database recycling workers. It also attaches a handler for commands that arrive through the
 * log's TCP channel. Main returns right after starting them, and the workers keep running on their
 * own threads.
 */
using System;
using System.Linq;

namespace ValvaFen
{
    class clsMain
    {
        public static MSILog.clsLog g_LogMng;
        private static string m_strConnectionString;
        static LanriLio.CProjectPresentation m_ProjectPresentation = new LanriLio.CProjectPresentation();
        private static clsFileRecycling m_CleanerFile;
        private static clsDatabaseRecycling m_CleanerDatabase;

        static void Main(string[] args)
        {
            g_LogMng = new MSILog.clsLog("ValvaFen", true, 2031);
            g_LogMng.m_eventTcpReceived += new MSILog.clsLog.TcpReceivedHandler(m_TcpServer_Rec);

            #region Argument Check
            if (args.Length != 0)
            {
                // Only args[0] is used, and any further arguments are ignored.
                m_strConnectionString = args[0];
                m_ProjectPresentation.ProjectStatus(
                    g_LogMng,
                    LanriLio.CProjectPresentation.eProjects.FileRecycle,
                    LanriLio.CProjectPresentation.eProjectStatus.Start);
                // Each constructor starts its thread at once. These are foreground threads, so the
                // process stays up after Main returns.
                m_CleanerFile = new clsFileRecycling(m_strConnectionString);
                m_CleanerDatabase = new clsDatabaseRecycling(m_strConnectionString);
            }
            else
            {
                g_LogMng.AddErrorLog("Error in calling the program, arguments is not correct");
            }
            #endregion
        }

        static void m_TcpServer_Rec(BRIREVEL.clsAcceptableClient c, string strMsg)
        {
            try
            {
                // Clients that are not in the authenticated state get no reply.
                if (c.m_State == BRIREVEL.clsAcceptableClient.eClientState.eState_Authenticated)
                {
                    // "?" is matched exactly, while the other commands are matched without regard
                    // to case.
                    if (strMsg == "?")
                    {
                        c.SendMsg("cs?              : Get ConnectionString");
                        c.SendMsg("UpdateSetting!   : Update Setting from SQL");
                    }
                    else if (strMsg.ToLower() == "cs?")
                    {
                        // The connection string is sent only in encrypted form.
                        c.SendMsg("cs : " + MSIEncryption.clsStringCipher.Encrypt(m_strConnectionString, "<cipher-key>"));
                    }
                    else if (strMsg.ToLower() == "updatesetting!")
                    {
                    }
                    else
                    {
                        c.SendMsg("Invalid Command");
                    }
                }

            }
            catch (Exception ex)
            {
                // Any failure while replying is logged, and the handler then returns.
                g_LogMng.AddExceptionLog(ex.Message);
            }
        }
    }

}
