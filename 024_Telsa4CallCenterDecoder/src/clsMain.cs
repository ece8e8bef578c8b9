/*
 * Service entry point. It takes the connection string from the first argument and creates the log,
 * database, decoding engine and mapper. It then starts a manager thread that adds one clsDecoder
 * for each call-center table it finds. An authenticated TCP client can ask for the encrypted
 * connection string or make the engine reload its patterns. OnStop closes the mapper, ends the
 * manager loop, stops every decoder and closes the log.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using VelraTor;
using clsDatabase = VelraTor.clsDatabase;
using MSILog;
using BRIREVEL;
using BRADATEC;
using System.Threading;
using System.Configuration;
using MSIEncryption;
using DraleDor;
using LanriLio;

namespace Telsa4CallCenterDecoder
{
    public class clsMain
    {
        #region Main Routines
        /// <summary>
        /// An exception anywhere here, including a missing argument, is swallowed. Any steps that
        /// did not run are simply not started.
        /// </summary>
        static void Main(string[] args)
        {
            try
            {
                m_Log = new clsLog("Telsa4CallCenterDecoder", true, 2024);
                
                // The handler is attached right after the log is created, before any other
                // component exists. Commands that touch the engine depend on it being built.
                m_Log.m_eventTcpReceived += new clsLog.TcpReceivedHandler(m_TcpServer_Rec);
                m_Log.AddReportLog("Start...", 1, 3);
                            
                // Must be set before the components below, because each one is built from this
                // value.
                m_strConnectionString = args[0];
                m_Log.AddReportLog("Connection String received.", 1, 3);

                m_Database = new clsDatabase(m_strConnectionString);
                m_ProjectPresentation.ProjectStatus(m_Log, CProjectPresentation.eProjects.Telsa4CallCenterDecoder, CProjectPresentation.eProjectStatus.started);
                m_CallCenterDecoderEngine = new VelraTor.clsMain(m_Log, m_strConnectionString);
                Thread t = new Thread(new ThreadStart(DecoderManager));
                t.Start();
                // Main returns after this line. The threads it started keep the process running.
                m_Mapper = new CCallCenterToCallInfoMapper(m_strConnectionString);
                
            }
            catch
            {
            }
        }
        /// <summary>
        /// Every 5 seconds creates a decoder for each table not yet covered; decoders are never
        /// removed, and OnStop stops them.
        /// </summary>
        static void DecoderManager()
        {
            while (m_bContinue)
            {
                try
                {
                    m_Log.AddReportLog("Get all tables", 1, 3);
                    List<string> listTbls = m_Database.GetAllCallCenterTables();
                    for (int i = 0; i < listTbls.Count; i++)
                    {
                        clsDecoder d = m_listDecoder.FirstOrDefault(x => x.m_strTableName == listTbls[i]);
                        if (d == null)
                        {
                            d = new clsDecoder(listTbls[i], m_Database, m_CallCenterDecoderEngine);
                            m_listDecoder.Add(d);
                        }

                    }
                    Thread.Sleep(5000);
                }
                catch
                {
                }
            }

        }

        /// <summary>
        /// Receive data from remote client and processed it.
        /// فراخوانی دستورات ارسال شده
        /// </summary>
        /// <param name="c">Client</param>
        /// <param name="strMsg">Data in string</param>
        static void m_TcpServer_Rec(clsAcceptableClient c, string  strMsg)
        {
            // Clients that are not authenticated get no reply. Commands other than "?" are
            // compared case-insensitively.
            if (c.m_State == clsAcceptableClient.eClientState.Authenticated)
            {
                if (strMsg == "?")
                {
                    c.SendMsg("cs?              : Get ConnectionString");
                    c.SendMsg("UpdateSetting!   : Update Setting from SQL");

                }
                else if (strMsg.ToLower() == "cs?")
                {
                    // The connection string is never sent in clear text. It is encrypted with
                    // clsStringCipher first.
                    c.SendMsg("cs : " + clsStringCipher.Encrypt(m_strConnectionString, "ENCRYPTION_KEY_PLACEHOLDER"));
                }
                else if (strMsg.ToLower() == "updatesetting!")
                {
                    // Reloads the engine's patterns. Decoders share this engine, so later decodes
                    // use the new patterns.
                    m_CallCenterDecoderEngine.GetAllPattern();
                }
                else
                {
                    c.SendMsg("Invalid Command");
                }
            }
        }

        #endregion
        #region Data
        /// <summary>Log system</summary>   
        public static clsLog              m_Log;
        static bool                       m_bContinue = true;
        static clsDatabase                m_Database;
        static VelraTor.clsMain m_CallCenterDecoderEngine;
        /// <summary>
        /// Filled only by DecoderManager, with at most one decoder per table name. OnStop walks it
        /// to stop each decoder.
        /// </summary>
        static List<clsDecoder>           m_listDecoder = new List<clsDecoder>();
        public static string              m_strConnectionString = "";
        static CProjectPresentation       m_ProjectPresentation = new CProjectPresentation();
        static CCallCenterToCallInfoMapper m_Mapper;
        #endregion

        #region Events
        /// <summary>This event is calls when service stop.</summary>
        public void OnStop()
        {
            try
            {
                // The mapper is closed first, so no new mapping starts while the decoders are
                // being stopped.
                m_Mapper.Close();
                m_bContinue = false;
                foreach (clsDecoder d in m_listDecoder)
                {
                    d.Stop();
                }
                m_Log.AddReportLog("Stop", 1, 3);
                m_Log.Close();
            }
            catch
            { 
            }
        }
        #endregion
    }
}
