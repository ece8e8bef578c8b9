/*
 * Program entry point and holder of the static state shared by the other classes. Main creates the
 * log manager and takes the connection string from the first argument. It then reads the subject
 * XML and the project XML, loads the channel settings, and starts one clsRecordServer per server
 * read from the database. The log manager, subject groups and general settings must be set before
 * the recorder servers start, because their handlers read them. Without an argument, Main only
 * creates the log manager and attaches its TCP handler.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace AlbeRex
{
    class clsMain
    {
        public static string m_strConnectionString;
        public static PELRAVELLog.clsLog m_LogMng;
        static clsDatabase m_db;
        public static LanriLio.CXmlStructure.SubjectXmlDoc m_XmlGroupSubject = new LanriLio.CXmlStructure.SubjectXmlDoc();
        public static clsSetting_TFXmlSetting.IVRProjectXmlDoc m_xmlSetting;

        public static List<clsRecordServer> m_listRecorderServer = new List<clsRecordServer>();
        public static clsSetting_TFGeneralSetting m_generalSetting;

        static LanriLio.CProjectPresentation m_ProjectPresentation = new LanriLio.CProjectPresentation();
        static void Main(string[] args)
        {
            m_LogMng = new PELRAVELLog.clsLog("AlbeRex", true, 2027);
            m_LogMng.m_eventTcpReceived += G_LogMng_m_eventTcpReceived;
            if (args.Length > 0)
            {
                m_strConnectionString = args[0];
                m_ProjectPresentation.ProjectStatus(m_LogMng, LanriLio.CProjectPresentation.eProjects.Centrex_NorvivexIVR, LanriLio.CProjectPresentation.eProjectStatus.Starter);
                string strLog = "";
                if (LanriLio.CMsgXmlReader.Read(ref strLog, ref m_XmlGroupSubject, "THW64Message"))
                {
                    clsDialCheck dc = new clsDialCheck(m_strConnectionString);
                    // Startup pauses one minute in one-second sleeps before the database object is
                    // created.
                    for (int i = 0; i < 60; i++)
                    {
                        System.Threading.Thread.Sleep(1000);
                    }
                    m_LogMng.AddReportLog("Read Subject Xml file successfully");
                    m_db = new clsDatabase(m_strConnectionString);
                                        
                    m_xmlSetting = new clsSetting_TFXmlSetting.IVRProjectXmlDoc();
                    if (clsSetting_TFXmlSetting.Read(ref strLog, ref m_xmlSetting))
                    {
                        m_LogMng.AddSuccessfullyLog("Read IVRJob Xml file successfully");
                        
                        // Channel settings are loaded before any recorder server starts, because
                        // the servers match incoming replies against m_listChannelSetting.
                        m_generalSetting = new clsSetting_TFGeneralSetting(m_strConnectionString);
                        m_generalSetting.ReadChannels();
                        m_LogMng.AddReportLog("The Channel settings sre read from General Setting");
                        // Reached only when both XML files were read successfully.
                        ManageRecorderServers();
                    }
                    else
                    {
                        m_LogMng.AddExceptionLog("Error in Read IVRJob Xml file : " + strLog, 1, 1);
                    }
                }
                else
                {
                    m_LogMng.AddReportLog("Error in Read subject Xml file : " + strLog);
                }
            }
        }

        /// <summary>
        /// Runs the license check with the stored connection string; clsAutoOutgoingJob polls this
        /// every 10 seconds until it returns true.
        /// </summary>
        public static bool HasAutoCallLicense()
        {
            return TFLicenceGeneralTools.clsCheck.CheckIVRAutoCall(m_strConnectionString, false);
        }
        /// <summary>
        /// Answers commands from the log manager's TCP clients once they are ready. "?" lists the
        /// commands, "cs?" in any case returns the connection string encrypted, and anything else
        /// gets "Invalid Command". Exceptions are logged, not rethrown.
        /// </summary>
        private static void G_LogMng_m_eventTcpReceived(BRIREVEL.clsAcceptableClient c, string strMsg)
        {
            try
            {
                if (c.m_State == BRIREVEL.clsAcceptableClient.eClientState.ClientReady)
                {
                    if (strMsg == "?")
                    {
                        c.SendMsg("cs?              : Get ConnectionString");                        
                    }
                    else if (strMsg.ToLower() == "cs?")
                    {
                        c.SendMsg("cs : " + PELRAVELEncryption.clsStringCipher.Encrypt(m_strConnectionString, "ENCRYPTION_KEY_PLACEHOLDER"));
                    }
                    else
                    {
                        c.SendMsg("Invalid Command");
                    }
                }
            }
            catch (Exception ex)
            {
                m_LogMng.AddExceptionLog(ex.Message);
            }
        }

        /// <summary>
        /// Replaces the list with the servers read from the database and starts each one. Start
        /// only sets up a client and a 10-second init timer, so this returns quickly.
        /// </summary>
        private static void ManageRecorderServers()
        {
            m_listRecorderServer = m_db.ReadAllRecordServer();
            m_LogMng.AddReportLog("There are " + m_listRecorderServer.Count.ToString() + " Recorder servers");
            foreach (var item in m_listRecorderServer)
            {
                item.Start();
            }
        }
    }
}
