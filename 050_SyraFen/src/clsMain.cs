/*
 * Runs a polling service that reads recorder servers from SQL Server every five seconds and raises
 * a stored channel-count setting whenever the servers' combined channel count exceeds it. OnStart
 * fills the static fields first: the log manager, whose TCP-received event is answered by
 * m_TcpServer_Rec, the popup server on port 3022, the SQL helper and the subject XML. It then
 * starts ManageRecordServers on its own thread. clsRecorderServer and clsSQLMng read these static
 * fields, so they must be assigned before the loop begins. The loop ends once m_bContinue turns
 * false.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Data.SqlClient;
using System.Xml;

using MSILog;
using BRIREVEL;
using BRADATEC;
using LanriLio;
using DraleDor;
using RalneTra;
using MSIEncryption;
using MSIAuthentication;

namespace SyraFen
{
    class clsMain
    {
        /// <summary>
        /// Read by ManageRecordServers on its worker thread; OnStop clears it, and the loop notices
        /// only at its next check.
        /// </summary>
        static bool m_bContinue = true;

        public static clsLog m_LogMng;
        public static clsTcpServer m_popupLogServer;
        public static clsSQLMng m_SqlMng;
        public static string m_strConnectionString;


        /// <summary>
        /// Every CMsgPacket built in clsRecorderServer reads GroupList from here, so it needs a
        /// successful read in OnStart.
        /// </summary>
        public static CXmlStructure.SubjectXmlDoc m_XmlGroupSubjects = null;

        static void Main(string[] args)
        {
            // Only the first argument, the connection string, is used; args must hold at least one
            // element or indexing throws.
            OnStart(args[0], 0, "", 0);
        }

        static void OnStart(string strConnectionString, int iUID, string strPass, int iParam4)
        {
            m_bContinue = true;
            m_LogMng = new clsLog("SyraFen", true, 2022);
            m_LogMng.m_eventTcpReceived += new clsLog.TcpReceivedHandler(m_TcpServer_Rec); ;
            



            // clsRecorderServer broadcasts header-prefixed packets to the authenticated clients of
            // this server.
            m_popupLogServer = new clsTcpServer(3022);
            m_popupLogServer.m_eventReceived += new clsTcpServer.ReceivedHandler(M_popupServer_m_eventReceived);

            m_strConnectionString = strConnectionString;
            // The log gets the string without its Password key, or an empty string if it cannot be
            // parsed.
            m_LogMng.AddReportLog("Connection String : " + MaskConnectionString(m_strConnectionString), 1, 3);
            m_SqlMng = new clsSQLMng(strConnectionString);



            #region read Xml
            m_strConnectionString = strConnectionString;
            string strErr = "";
            if (CMsgXmlReader.Read(ref strErr, ref m_XmlGroupSubjects, "THW64Message"))
            {
                m_LogMng.AddReportLog("Read Xml File successfully.", 1, 3);
            }
            else
            {
                m_LogMng.AddErrorLog("Error in Reading Xml : " + strErr, 1, 3);
            }
            #endregion read Xml




            // Started last because each cycle builds recorder servers that use the SQL helper and
            // the subject XML set above.
            Thread thMain = new Thread(new ThreadStart(ManageRecordServers));
            thMain.Start();
        }

        /// <summary>
        /// Parses with SqlConnectionStringBuilder and removes the Password key, e.g.
        /// "Server=a;Password=x" becomes "Data Source=a"; any parse failure returns an empty string
        /// instead of the raw value.
        /// </summary>
        private static string MaskConnectionString(string strConnectionString)
        {
            try
            {
                SqlConnectionStringBuilder builder = new SqlConnectionStringBuilder(strConnectionString);
                builder.Remove("Password");
                return builder.ConnectionString;
            }
            catch
            {
                return "";
            }
        }

        private static void M_popupServer_m_eventReceived(clsAcceptableClient c, string strMsg)
        {
             
        }


        /// <summary>
        /// Exceptions are swallowed, so if m_LogMng.Close throws, the popup server is not closed
        /// either.
        /// </summary>
        public void OnStop()
        {
            try
            {
                m_bContinue = false;
                m_LogMng.Close();
                m_popupLogServer.CloseTcpConnection();
            }
            catch
            {
            }
        }

        /// <summary>
        /// Answers only clients in Authentication state: "?" lists commands, "cs?" returns the
        /// connection string encrypted by clsStringCipher, and anything else gets "Invalid
        /// Command". Messages from clients in other states get no reply.
        /// </summary>
        private static void m_TcpServer_Rec(clsAcceptableClient c, string strMsg)
        {
            try
            {
                if (c.m_State == clsAcceptableClient.eClientState.Authentication)
                {
                    if (strMsg == "?")
                    {
                        c.SendMsg("cs?              : Get ConnectionString");
                    }
                    else if (strMsg == "cs?")
                    {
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
                m_LogMng.AddExceptionLog(ex.Message, 1, 3);
            }
        }




        /// <summary>
        /// The list lives across passes, so existing clsRecorderServer objects keep their TCP
        /// clients and timers and are updated in place instead of being recreated.
        /// </summary>
        static void ManageRecordServers()
        {
            try 
            { 

                List<clsRecorderServer> listRecorderServer = new List<clsRecorderServer>();

                while (m_bContinue)
                {
                    m_SqlMng.GetTblRecorderServers(ref listRecorderServer);
                    m_LogMng.AddReportLog("RecorderServers : " + listRecorderServer.Count, 1, 3);




                    #region lic max channel count  
                    clsGeneralSetting generalSetting = new clsGeneralSetting(m_strConnectionString);

                    // The stored maximum under this setting key, compared below against the live
                    // total.
                    int iFor66ChannelLicensePackCount = generalSetting.GetIntValue("edb5c9dc-7e89-4117-b239-333b6345384a", 1);


                    int iChannelCount = 0;
                    for (int i = 0; i < listRecorderServer.Count; i++)
                    {
                        // Servers still at 0 have not yet received a subject 29 reply and add
                        // nothing to the total.
                        if (listRecorderServer[i].m_iChannelCount != 0)
                        {
                            iChannelCount += listRecorderServer[i].m_iChannelCount;
                        }
                    }

                    // The setting only rises. With servers reporting 30 and 60 channels and a
                    // stored 64, the total of 90 is written. A later total of 30 leaves 90 in
                    // place.
                    if (iChannelCount > iFor66ChannelLicensePackCount)
                    {
                        generalSetting.UpdateIntValue("edb5c9dc-7e89-4117-b239-333b6345384a", iChannelCount, 1);
                    }

                    #endregion lic max channel count 



                    // Five-second poll interval; a cleared m_bContinue takes effect after this
                    // sleep.
                    Thread.Sleep(5000);   
                }
            }
            catch 
            {
                 
            }

        }




         
    }
}
