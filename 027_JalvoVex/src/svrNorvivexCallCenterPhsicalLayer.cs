/*
 * Runs as a Windows service that loads a connection string on a background thread, reads the
 * configured serial-port and TCP physical layers from the database, creates one reader per
 * configured row and applies each row's settings to its reader. OnStart only creates the log and
 * starts StartTask, so most static fields stay null or empty until that thread has worked through
 * its setup. Text commands arriving through the log's TCP channel reach m_TcpServer_Rec, which
 * lists, reloads or reports reader settings and state. Decoded messages enter through
 * SendDecodedMessage and are handed first to the co-process. When a general setting enables it,
 * they also go through ProcessMsgAndSend, which tracks pending calls per extension in
 * m_listDecodedMsgs and broadcasts formatted lines to authenticated clients of the decoded-message
 * server.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.IO.Ports;
using System.Net.NetworkInformation;
using System.ComponentModel;
using System.ServiceProcess;
using System.Threading;
using PELRAVELLog;
using BRIREVEL;
using VelraTor;
using RalneTra;
using LanriLio;
using TFLicenceGeneralTools;
using ZendeZa;
using PELRAVELEncryption;

namespace JalvoVex
{
    /// <summary>
    /// All working state is static and shared by the startup thread, the command handler and
    /// callers of SendDecodedMessage; only the loop flag and the component container belong to the
    /// instance.
    /// </summary>
    public class svrNorvivexCallCenterPhsicalLayer : ServiceBase
    {
        /// <summary>
        /// Calls that were started (RC) or answered (AN or D0) and are still pending.
        /// ProcessMsgAndSend removes all entries for an extension when a message that is neither
        /// RC, internal nor answer arrives for that extension.
        /// </summary>
        private static List<clsDecodedMsgInfo> m_listDecodedMsgs = new List<clsDecodedMsgInfo>();
        /// <summary>
        /// Read once in StartTask. While it is false, the decoded-message TCP server is never
        /// created and ProcessMsgAndSend is never called.
        /// </summary>
        private static bool m_bMustDecodedMsgSent = false;
        /// <summary>
        /// Stays empty until StartTask loads it. StartTask loops on its length, so a value assigned
        /// before that thread runs skips the lookup.
        /// </summary>
        public static string m_strConnectionString = "";
        /// <summary>
        /// One finder instance is reused for every phone book lookup made while formatting
        /// messages.
        /// </summary>
        private static RalneTra.clsMain m_PhoneBookFinder = new RalneTra.clsMain();
 
        /// <summary>
        /// Only created when m_bMustDecodedMsgSent is true. ProcessMsgAndSend uses it without a
        /// null check, which is why it is only reached under that flag.
        /// </summary>
        public static clsTcpServer m_TcpDecodedMessageReporter;
        public static clsTcpServer m_TcpRawMessageReporter;

        
        public static clsLog m_Log;
        public static clsDatabase m_Database;
        public static clsWriteToTcp m_WriteToTcp;
        private static clsCallCenterCoProcess m_CallCenterCoProcess;
        private System.ComponentModel.IContainer components;

        /// <summary>
        /// One reader per row in m_arrCallCenterSerialPort. Index i in both lists refers to the
        /// same configured port, and UpdateSerialPortSetting relies on that pairing.
        /// </summary>
        private static List<clsReadFromSerialPort> m_arrSerialPort = new List<clsReadFromSerialPort>();
        /// <summary>
        /// Filled only when the TCP licence check passes, so it can stay empty while
        /// m_arrCallCenterTcp still holds rows.
        /// </summary>
        private static List<clsReadFromTcp> m_arrTcp = new List<clsReadFromTcp>();
        private static List<clsDatabase.clsCallCenterPhysicalLayer.clsRow> m_arrCallCenterSerialPort = new List<clsDatabase.clsCallCenterPhysicalLayer.clsRow>();
        private static List<clsDatabase.clsCallCenterPhysicalLayer.clsRow> m_arrCallCenterTcp = new List<clsDatabase.clsCallCenterPhysicalLayer.clsRow>();
        /// <summary>
        /// Keeps StartTask waiting for a connection string; OnStop also clears it.
        /// </summary>
        private bool m_bcontinue = true;
        private static CProjectPresentation m_ProjectPresentation = new CProjectPresentation();
        public svrNorvivexCallCenterPhsicalLayer()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Returns quickly so the service manager sees a prompt start; all database and port work
        /// runs on the loader thread. Exceptions here are swallowed, and the service still reports
        /// as started.
        /// </summary>
        protected override void OnStart(string[] args)
        {
            try
            {
                m_Log = new clsLog("JalvoVex", true, 2023);
                // Subscribing before the loader thread starts means commands can arrive while
                // setup is still running. Handlers then see whatever readers and settings have
                // been filled in so far.
                m_Log.m_eventTcpReceived += new clsLog.TcpReceivedHandler(m_TcpServer_Rec);
                m_Log.AddReportLog("Start...",1, 3);
                Thread m_LoadThread = new Thread((ThreadStart)StartTask);
                m_LoadThread.Start();
            }
            catch (Exception ex)
            {
                
            }
        }

        private string GetConnectionString()
        {
            // Each call builds a new clsXmlSearch and returns whatever it reports as the last
            // connection string.
            return new clsXmlSearch().GetLastConnectionString();
        }

        /// <summary>
        /// Setup order matters: connection string, then the decoded-message flag and TCP servers,
        /// then database-derived reader lists, then settings, then the co-process. Each step
        /// depends on values produced by the earlier ones.
        /// </summary>
        private void StartTask()
        {
            try
            {
                // Trace: on the first pass the string is empty, so it is looked up. If the lookup
                // gives "abc", no sleep happens, and the next pass sees length 3 and clears the
                // flag. If the lookup gives an empty string, the loop logs, sleeps 2 s and tries
                // again.
                while (m_bcontinue == true)
                {
                    if (m_strConnectionString.Length > 0)
                    {
                        m_bcontinue = false;

                    }
                    else
                    {
                        m_strConnectionString = GetConnectionString();

                        m_Log.AddReportLog("Connection String : " + (string.IsNullOrEmpty(m_strConnectionString) ? "empty" : "loaded"), 1, 3);
                    }

                    if (m_bcontinue == true && string.IsNullOrEmpty(m_strConnectionString))
                    {
                        m_Log.AddReportLog("No Connection String", 1, 3);
                        Thread.Sleep(2000);
                    }
                }

                // Reports the installed status through the shared log once a connection string
                // exists.
                m_ProjectPresentation.ProjectStatus(svrNorvivexCallCenterPhsicalLayer.m_Log, CProjectPresentation.eProjects.clsJalvoVex, CProjectPresentation.eProjectStatus.eInstalled);


                // Created unconditionally, unlike the decoded-message server below.
                m_TcpRawMessageReporter = new clsTcpServer(3023, "NorvivexCallCenterReporterRawMsg", "norvivex");
                // Must run after the loop, because GetMustDecodedMsgSent builds its settings
                // reader from m_strConnectionString.
                m_bMustDecodedMsgSent = GetMustDecodedMsgSent();
                if (m_bMustDecodedMsgSent == true)
                {
                    m_Log.AddReportLog("Popupwindow is activated on Callcenter.", 1, 3);
                    m_TcpDecodedMessageReporter = new clsTcpServer(4023, "NorvivexCallCenterReporterDecodedMsg", "norvivex");
                }

                m_Database = new clsDatabase(m_strConnectionString);
                // The writer is constructed with the result of the TCP licence check for this
                // connection string.
                m_WriteToTcp = new clsWriteToTcp(clsCheck.CheckCallCenterByTcp(m_strConnectionString, false));

                string strGuid = "";
                string strCardId = "";
                string strConnectionString = "";

                // All three values are filled by reference, but only the physical layer's
                // connection string is used here, and only for logging.
                m_Database.GetFirstPhysicalLayer(ref strGuid, ref strCardId, ref strConnectionString);
                m_Log.AddReportLog("First PhysicalLayer : " + strConnectionString,1, 3);
                m_arrCallCenterSerialPort = m_Database.m_CallCenterPhysicalLayerMng.GetSerialPort();
                m_Log.AddReportLog("CallCenter Serial Port No : " + m_arrCallCenterSerialPort.Count.ToString(),1, 3);
                m_arrCallCenterTcp = m_Database.m_CallCenterPhysicalLayerMng.GetTcp();
                m_Log.AddReportLog("CallCenter Tcp No : " + m_arrCallCenterTcp.Count.ToString(), 1, 3);
                // Readers are created without settings. UpdateSetting then compares each reader
                // with its database row and configures and opens it when they differ.
                for (int i = 0;i < m_arrCallCenterSerialPort.Count; i ++)
                {
                    m_arrSerialPort.Add(new clsReadFromSerialPort());
                }

                // Without this licence m_arrTcp stays empty, so UpdateTcpSetting, GetTcpSetting
                // and the status command all skip TCP.
                if (clsCheck.CheckCallCenterByTcp(m_strConnectionString, false) == true)
                {
                    for (int i = 0; i < m_arrCallCenterTcp.Count; i++)
                    {
                        m_arrTcp.Add(new clsReadFromTcp());
                    }
                }
                else
                {
                    m_Log.AddReportLog("For Tcp there is not any license.",1, 3);
                }

                // Must follow the creation of both reader lists, since it iterates over them by
                // index.
                UpdateSetting();

                // Created last. A SendDecodedMessage call that arrives earlier fails inside its
                // own try block and is only logged.
                m_CallCenterCoProcess = new clsCallCenterCoProcess(m_strConnectionString);
                
            }
            catch (Exception ex)
            {
                // Any failure stops setup at that step and leaves later fields unset; only the
                // message text is logged.
                m_Log.AddExceptionLog(ex.Message,1, 3);
            }
        }

        protected override void OnStop()
        {
            // Reports the uninstalled status before the log is closed below, because ProjectStatus
            // receives the log.
            m_ProjectPresentation.ProjectStatus(svrNorvivexCallCenterPhsicalLayer.m_Log, CProjectPresentation.eProjects.clsJalvoVex, CProjectPresentation.eProjectStatus.eUnInstalled);
            // If StartTask is still waiting for a connection string, this ends its loop after the
            // current sleep.
            m_bcontinue = false;

            m_Log.Close();
   
        }

        /// <summary>
        /// Handles one command line from a log TCP client and ignores clients not in the eConnected
        /// state. "?" and "cs?" must match exactly; the other commands are compared after ToLower,
        /// so "GETSTATUS?" also works.
        /// </summary>
        private static void m_TcpServer_Rec(clsAcceptableClient c, string strMsg)
        {
            if (c.m_State == clsAcceptableClient.eClientState.eConnected)
            {
                if (strMsg == "?")
                {
                    c.SendMsg("cs?              : Get ConnectionString");
                    c.SendMsg("GetSetting?      : Get Setting");
                    c.SendMsg("UpdateSetting!   : Update Setting from SQL");
                    c.SendMsg("GetPorts?        : Get the serial ports in server machine");
                    c.SendMsg("GetStatus?       : Get Status of all Client");
                }
                else if (strMsg == "cs?")
                {
                    // The connection string is sent encrypted with clsStringCipher, so the
                    // receiving client must decrypt it with the same key.
                    c.SendMsg("cs : " + clsStringCipher.Encrypt(m_strConnectionString, "CIPHER_KEY_PLACEHOLDER"));
                }
                else if (strMsg.ToLower() == "getsetting?")
                {
                    // GetSetting writes to the log, not to this client; the reply shows up only
                    // through the log.
                    GetSetting();
                }
                else if (strMsg.ToLower() == "updatesetting!")
                {
                    // Re-reads every active row from the database and reopens any reader whose
                    // settings changed.
                    UpdateSetting();
                }
                else if (strMsg.ToLower() == "getports?")
                {
                   
                    GetSerialPortNames(c);
                }
                else if (strMsg.ToLower() == "getstatus?")
                {
                    // Sends one line per reader, built from each reader's current setting and open
                    // state.
                    foreach (var m_Port in m_arrSerialPort)
                    {
                        if (m_Port.IsOpen() == true)
                        {
                            c.SendMsg("Serial Port : " + m_Port.GetPortNameAsSetting() + " > Connected");
                        }
                        else
                        {
                            c.SendMsg("Serial Port : " + m_Port.GetPortNameAsSetting() + " > Disconncted");
                        }
                    }

                    foreach (var m_Tcp in m_arrTcp)
                    {
                        if (m_Tcp.IsOpen() == true)
                        {
                            c.SendMsg("Tcp : " + m_Tcp.GetIpAsSetting() + " > Connected");
                        }
                        else
                        {
                            c.SendMsg("Tcp : " + m_Tcp.GetIpAsSetting() + " > Disconncted");
                        }
                    }
                }
                else
                {
                    c.SendMsg("Invalid Command");
                }
            }
        }

        /// <summary>
        /// For each reader, reads row i from the database. For an active row, it compares eight
        /// serial parameters with the reader's current values. Any difference is logged, and the
        /// port is closed, reconfigured, given 800 ms and reopened.
        /// </summary>
        private static void UpdateSerialPortSetting()
        {
            try
            {
                
                m_Log.AddReportLog("update serial port setting", 1, 3);
                bool m_boResult = true;

                for (int i = 0; i < m_arrSerialPort.Count; i++)
                {
                    string strPortName = "";
                    int iIsActive = 0;
                    int iBaudRate = 0;
                    int iDataBit = 0;
                    int iHandShake = 0;
                    int iParity = 0;
                    int iStopBit = 0;
                    int iDtr = 0;
                    int iRts = 0;

                    // Row i of m_arrCallCenterSerialPort supplies the settings for reader i; the
                    // ref values start at zero or empty and are overwritten by the database call.
                    m_Database.GetSerialPortSettig(m_arrCallCenterSerialPort[i], ref iIsActive, ref strPortName, ref iBaudRate, ref iDataBit, ref iHandShake, ref iParity, ref iStopBit, ref iDtr, ref iRts);

                    // Inactive rows are only logged, and their readers are left in whatever state
                    // they are in.
                    if (iIsActive == 1)
                    {

                        if (m_arrSerialPort[i].GetPortNameAsSetting() != strPortName)
                        {
                            m_boResult = false;
                            m_Log.AddReportLog("Change PortName from " + m_arrSerialPort[i].GetPortNameAsSetting().ToString() + " to " + strPortName.ToString(), 1, 3);
                        }

                        if (m_arrSerialPort[i].GetBaudRateAsSetting() != iBaudRate)
                        {
                            m_boResult = false;
                            m_Log.AddReportLog("Change BoudRate from " + m_arrSerialPort[i].GetBaudRateAsSetting().ToString() + " to " + iBaudRate.ToString(),1, 3);
                        }

                        if (m_arrSerialPort[i].GetDataBitAsSetting() != iDataBit)
                        {
                            m_boResult = false;
                            m_Log.AddReportLog("Change DataBit from " + m_arrSerialPort[i].GetDataBitAsSetting().ToString() + " to " + iDataBit.ToString(),1, 3);
                        }

                        if (m_arrSerialPort[i].GetHandShakeAsSetting() != iHandShake)
                        {
                            m_boResult = false;
                            m_Log.AddReportLog("Change HandShake from " + m_arrSerialPort[i].GetHandShakeAsSetting().ToString() + " to " + iHandShake.ToString(),1, 3);
                        }

                        if (m_arrSerialPort[i].GetParityAsSetting() != iParity)
                        {
                            m_boResult = false;
                            m_Log.AddReportLog("Change Parity from " + m_arrSerialPort[i].GetParityAsSetting().ToString() + " to " + iParity.ToString(),1, 3);
                        }

                        if (m_arrSerialPort[i].GetStopBitAsSetting() != iStopBit)
                        {
                            m_boResult = false;
                            m_Log.AddReportLog("Change StopBit from " + m_arrSerialPort[i].GetStopBitAsSetting().ToString() + " to " + iStopBit.ToString(),1, 3);
                        }

                        if (m_arrSerialPort[i].GetDtrAsSetting() != iDtr)
                        {
                            m_boResult = false;
                            m_Log.AddReportLog("Change Dtr from " + m_arrSerialPort[i].GetDtrAsSetting().ToString() + " to " + iDtr.ToString(),1, 3);
                        }

                        if (m_arrSerialPort[i].GetRtsAsSetting() != iRts)
                        {
                            m_boResult = false;
                            m_Log.AddReportLog("Change Rts from " + m_arrSerialPort[i].GetRtsAsSetting().ToString() + " to " + iRts.ToString(),1, 3);
                        }


                        // Closing before SetSetting and reopening afterwards makes the new port
                        // name and line settings take effect on a fresh open.
                        if (m_boResult == false)
                        {
                            if (m_arrSerialPort[i].IsOpen() == true)
                            {
                                m_arrSerialPort[i].ClosePort();
                                m_Log.AddReportLog("Close serial port",1, 3);
                            }

                            // The row's m_strId is passed along with the values, so the reader
                            // keeps the identity of its database row.
                            m_arrSerialPort[i].SetSetting(m_arrCallCenterSerialPort[i].m_strId, strPortName, iBaudRate, iDataBit, iHandShake, iParity, iStopBit, iDtr, iRts);

                            m_Log.AddReportLog("Set setting of serial port",1, 3);
                            Thread.Sleep(800);
                            m_arrSerialPort[i].OpenPort();
                            m_Log.AddReportLog("Open serial port",1, 3);
                        }
                        else
                        {
                            m_Log.AddReportLog("Setting not changed",1, 3);
                        }
                    }
                    else
                    {
                        m_Log.AddReportLog(strPortName + " Is not Active",1, 3);
                    }
                }
            }
            catch (Exception ex)
            {
                m_Log.AddExceptionLog(ex.Message,1, 3);
            }
        }

        /// <summary>
        /// Works like UpdateSerialPortSetting for TCP readers, comparing IP, port number and
        /// password. On a change it stops the reader, applies the new values, waits 500 ms and
        /// starts it again.
        /// </summary>
        private static void UpdateTcpSetting()
        {
            try
            {
                m_Log.AddReportLog("update tcp setting",1, 3);
                bool m_boResult = true;

                for (int i = 0; i < m_arrTcp.Count; i++)
                {
                    string strIp = "";
                    int iIsActive = 0;
                    int iPortNum = 0;
                    string strPassword = "";

                    // Row i of m_arrCallCenterTcp pairs with reader i of m_arrTcp.
                    m_Database.GetTcpIpSetting(m_arrCallCenterTcp[i], ref iIsActive, ref strIp, ref iPortNum, ref strPassword);

                    if (iIsActive == 1)
                    {

                        if (m_arrTcp[i].GetIpAsSetting() != strIp)
                        {
                            m_boResult = false;
                            m_Log.AddReportLog("Change Ip from " + m_arrTcp[i].GetIpAsSetting().ToString() + " to " + strIp.ToString(),1, 3);
                        }

                        // The reader reports its port as text, so the database integer is
                        // converted before comparing; for example, 5000 is compared as "5000".
                        if (m_arrTcp[i].GetPortNumAsSetting() != iPortNum.ToString())
                        {
                            m_boResult = false;
                            m_Log.AddReportLog("Change PortNum from " + m_arrTcp[i].GetPortNumAsSetting().ToString() + " to " + iPortNum.ToString(),1, 3);
                        }

                        if (m_arrTcp[i].GetPasswordAsSetting() != strPassword)
                        {
                            m_boResult = false;
                            // Only the fact of a change is logged, never the password values.
                            m_Log.AddReportLog("Change Password",1, 3);
                        }

                        if (m_boResult == false)
                        {
                            m_arrTcp[i].Stop(false);
                            m_Log.AddReportLog("Start Tcp",1, 3);


                            // Settings are applied between Stop and Start, so the restarted reader
                            // uses the new IP, port and password.
                            m_arrTcp[i].SetSetting(m_arrCallCenterTcp[i].m_strId, strIp, iPortNum, strPassword);

                            m_Log.AddReportLog("Set setting of Tcp",1, 3);
                            Thread.Sleep(500);
                            m_arrTcp[i].Start();
                            m_Log.AddReportLog("Start Tcp",1, 3);
                        }
                        else
                        {
                            m_Log.AddReportLog("Setting not changed",1, 3);
                        }
                    }
                    else
                    {
                        m_Log.AddReportLog(strIp + " Is not Active",1, 3);
                    }
                }
            }
            catch (Exception ex)
            {
                m_Log.AddExceptionLog(ex.Message,1, 3);
            }
        }

        /// <summary>
        /// Serial readers are updated before TCP readers. Each helper catches its own exceptions,
        /// so a serial failure does not prevent the TCP update. Called from StartTask and from the
        /// "updatesetting!" command.
        /// </summary>
        private static void UpdateSetting()
        {
            try
            {
                UpdateSerialPortSetting();
                UpdateTcpSetting();
            }
            catch (Exception ex)
            {
                m_Log.AddExceptionLog(ex.Message, 1, 3);
            }
        }

        /// <summary>
        /// Joins the machine's serial port names with "|"; for example, COM1 and COM3 give
        /// "PORTS:COM1|COM3", and no ports gives "PORTS:".
        /// </summary>
        private static void GetSerialPortNames(clsAcceptableClient c)
        {
            var ports = SerialPort.GetPortNames();
            string portNames = "";
            for (int i = 0; i < ports.Length; i++)
            {
                // The separator is added only after the first name, so the list never starts with
                // "|".
                portNames += (portNames.Length == 0 ? "" : "|") + ports[i];
            }
            c.SendMsg("PORTS:" + portNames);
        }

        /// <summary>
        /// Writes one block of eight lines per reader to the log, in list order.
        /// </summary>
        private static void GetSerialPortSetting()
        {
            for (int i = 0; i < m_arrSerialPort.Count; i++)
            {
                m_Log.AddReportLog("PortName  > " + m_arrSerialPort[i].GetPortNameAsSetting(), 1, 3);
                m_Log.AddReportLog("BaudRate  > " + m_arrSerialPort[i].GetBaudRateAsSetting().ToString(), 1, 3);
                m_Log.AddReportLog("DataBit   > " + m_arrSerialPort[i].GetDataBitAsSetting().ToString(), 1, 3);
                m_Log.AddReportLog("HandShake > " + m_arrSerialPort[i].GetHandShakeAsSetting().ToString(), 1, 3);
                m_Log.AddReportLog("Parity    > " + m_arrSerialPort[i].GetParityAsSetting().ToString(), 1, 3);
                m_Log.AddReportLog("StopBit   > " + m_arrSerialPort[i].GetStopBitAsSetting().ToString(), 1, 3);
                m_Log.AddReportLog("DTR       > " + m_arrSerialPort[i].GetDtrAsSetting().ToString(), 1, 3);
                m_Log.AddReportLog("RTS       > " + m_arrSerialPort[i].GetRtsAsSetting().ToString(), 1, 3);
            }
        }
        /// <summary>
        /// Logs IP and port for each TCP reader; the password is not written.
        /// </summary>
        private static void GetTcpSetting()
        {
            for (int i = 0; i < m_arrTcp.Count; i++)
            {
                m_Log.AddReportLog("IP        > " + m_arrTcp[i].GetIpAsSetting(), 1, 3);
                m_Log.AddReportLog("Port No.  > " + m_arrTcp[i].GetPortNumAsSetting(), 1, 3);
            }
        }
        /// <summary>
        /// Serial settings are logged before TCP settings; any exception is logged as its message
        /// only.
        /// </summary>
        private static void GetSetting()
        {
            try
            {
                GetSerialPortSetting();
                GetTcpSetting();
            }
            catch (Exception ex)
            {
                m_Log.AddExceptionLog(ex.Message, 1, 3);
            }
        }

        /// <summary>
        /// Returns true only when the stored integer setting equals 2. Any other value, and any
        /// exception while reading it, gives false.
        /// </summary>
        private static bool GetMustDecodedMsgSent()
        {
            try
            {
                DraleDor.clsGeneralSetting settingMng = new DraleDor.clsGeneralSetting(m_strConnectionString);
                if (settingMng.GetIntValue("b075e31c-51b2-4278-b71f-0718e062d116", 1) == 2)
                    return true;
                else return false;
            }
            catch (Exception ex)
            {
                return false;
            }
        }

        /// <summary>
        /// Entry point for decoded messages from a physical layer. The message is wrapped and
        /// queued to the co-process first. If popups are enabled, a second wrapper around the same
        /// dmsg is passed through ProcessMsgAndSend.
        /// </summary>
        public static void SendDecodedMessage(string strPhysicalLayerId, string strPhysicalLayerName, clsDecodedMessage dmsg)
        {
            try
            {
                clsDecodedMsgInfo c = new clsDecodedMsgInfo(strPhysicalLayerId, strPhysicalLayerName, dmsg);

                m_CallCenterCoProcess.AddToList(c);

                if (m_bMustDecodedMsgSent == true)
                {
                    ProcessMsgAndSend(new clsDecodedMsgInfo(strPhysicalLayerId, strPhysicalLayerName, dmsg));
                }


            }
            catch (Exception ex)
            {
                m_Log.AddExceptionLog("ex : " + ex.Message, 1, 3);
            }
        }

        /// <summary>
        /// Wraps the phone book finder; the matched phone book number is discarded, and only the
        /// id, name, match percent and phone type are returned by reference.
        /// </summary>
        private static void FindPhoneBookInfo(string strNumber, ref int iPhoneBookId, ref int iPercent, ref string strPhoneBookName, ref enumPhoneType ePhoneType)
        {
            string strPhoneBookNumber = "";
            m_PhoneBookFinder.Find(m_strConnectionString, strNumber, ref strPhoneBookNumber, ref iPhoneBookId, ref strPhoneBookName, ref iPercent, ref ePhoneType);
        }

        /// <summary>
        /// Classifies one message by its flags. RC and AN/D0 messages are added to the pending list
        /// and broadcast. Internal messages move every pending entry to the called number and
        /// rebroadcast it. Any other message is broadcast and clears the pending entries for its
        /// extension. Exceptions are swallowed.
        /// </summary>
        private static void ProcessMsgAndSend(clsDecodedMsgInfo msgInfo)
        {
            try
            {
      
                m_Log.AddReportLog("-----------------", 1, 3);
                // The broadcast format separates fields with "|", so replacing it with line breaks
                // logs one field per line.
                m_Log.AddReportLog(MakeDecodedMsgString(msgInfo).Replace("|",  Environment.NewLine), 1, 3);

                if (msgInfo.m_dmsg.m_bIsRC == true)
                {
                    m_Log.AddReportLog("RC -> Start a call on " + msgInfo.m_dmsg.m_strExt, 1, 3);

                    m_listDecodedMsgs.Add(msgInfo);
                    m_TcpDecodedMessageReporter.SendMsgToAllAuthenticationClient(MakeDecodedMsgString(msgInfo));
                }

                // Checked independently of the RC branch, so a message with both flags set is
                // added and broadcast twice.
                if (msgInfo.m_dmsg.m_bIsAnswer == true || msgInfo.m_dmsg.m_bD0 == true)
                {
                    m_Log.AddReportLog("AN -> Answer a call on " + msgInfo.m_dmsg.m_strExt, 1, 3);

                    m_listDecodedMsgs.Add(msgInfo);
                    m_TcpDecodedMessageReporter.SendMsgToAllAuthenticationClient(MakeDecodedMsgString(msgInfo));

                }

                if (msgInfo.m_dmsg.m_bIsInternal == true)
                {
                    //Start a call Internally
                    m_Log.AddReportLog("Ext -> Internal call on " + msgInfo.m_dmsg.m_strExt, 1, 3);
                    // The count is taken once; the list is not changed inside this loop, so it
                    // matches the number of pending entries.
                    int Count = m_listDecodedMsgs.Count;
                    for (int i = 0; i < Count; i++)
                    {

                        // Each pending call moves to the called extension; it stays in the list once.
                        clsDecodedMsgInfo tempmsg = m_listDecodedMsgs[i];
                        // Rewrites the extension of each pending entry to the number called
                        // internally, so later messages on that extension find and clear it.
                        tempmsg.m_dmsg.m_strExt = msgInfo.m_dmsg.m_strCallNumber;
                        m_TcpDecodedMessageReporter.SendMsgToAllAuthenticationClient(MakeDecodedMsgString(tempmsg));
                    }
                }

                if (msgInfo.m_dmsg.m_bIsRC == false && msgInfo.m_dmsg.m_bIsInternal == false && msgInfo.m_dmsg.m_bIsAnswer == false)
                {
                    m_TcpDecodedMessageReporter.SendMsgToAllAuthenticationClient(MakeDecodedMsgString(msgInfo));
                    // Each pass finds the first entry with the same extension and removes it,
                    // until none remain; for example, two pending entries on extension "101" take
                    // two passes.
                    while (m_listDecodedMsgs.FirstOrDefault(d => d.m_dmsg.m_strExt == msgInfo.m_dmsg.m_strExt) != null)
                    {
                        clsDecodedMsgInfo d = m_listDecodedMsgs.FirstOrDefault(x => x.m_dmsg.m_strExt == msgInfo.m_dmsg.m_strExt);
                        m_listDecodedMsgs.Remove(d);
                    }
                }
            }
            catch (Exception ex)
            {
            }
        }
        /// <summary>
        /// Formats a message as "Name = value" fields joined by " | ". Each call runs a phone book
        /// lookup when the caller id is non-empty, so ProcessMsgAndSend may look the same number up
        /// more than once.
        /// </summary>
        private static string MakeDecodedMsgString(clsDecodedMsgInfo msgInfo)
        {
            int iPhoneBookId = 0;
            int iPercent = 0;
            string strPhoneBookName = "";
            enumPhoneType ePhoneType = 0;
            // Without a caller id, the lookup is skipped and the phone book part keeps its initial
            // values: id 0, an empty name, 0 percent and phone type 0.
            if (msgInfo.m_dmsg.m_strCallerID != null && msgInfo.m_dmsg.m_strCallerID.Length > 0)
            {
                FindPhoneBookInfo(msgInfo.m_dmsg.m_strCallerID, ref iPhoneBookId, ref iPercent, ref strPhoneBookName, ref ePhoneType);
            }

            // Booleans are written as Yes or No, and the phone book part is id-name-percent-type
            // joined by hyphens.
            string strMsg = "Id = " + msgInfo.m_strPhysicalLayerId
                            + " | Name = " + msgInfo.m_strPhysicalLayerName
                            + " | " + String.Format("Date = {0} | ", msgInfo.m_dmsg.m_iStartDate)
                            + String.Format("Time = {0} | ", msgInfo.m_dmsg.m_iStartTime)
                            + "Co = " + msgInfo.m_dmsg.m_strCo
                            + " | Ext = " + msgInfo.m_dmsg.m_strExt
                            + " | CallNumber = " + msgInfo.m_dmsg.m_strCallNumber
                            + " | CallerId = " + msgInfo.m_dmsg.m_strCallerID
                            + " | " + String.Format("Duration = {0} | ", msgInfo.m_dmsg.m_iDuration)
                            + String.Format("Ring = {0} | ", msgInfo.m_dmsg.m_iRing)
                            + String.Format("Direction = {0} | ", msgInfo.m_dmsg.m_iDirection)
                            + "Internal = " + (msgInfo.m_dmsg.m_bIsInternal == true ? "Yes" : "No")
                            + " | TR = " + (msgInfo.m_dmsg.m_bIsTransfer == true ? "Yes" : "No")
                            + " | NA = " + (msgInfo.m_dmsg.m_bIsNotAnswer == true ? "Yes" : "No")
                            + " | AN = " + (msgInfo.m_dmsg.m_bIsAnswer == true ? "Yes" : "No")
                            + " | RC = " + (msgInfo.m_dmsg.m_bIsRC == true ? "Yes" : "No")
                            + " | D0 = " + (msgInfo.m_dmsg.m_bD0 == true ? "Yes" : "No")
                            + " | " + String.Format("Phonbook = {0}-{1}-{2}-{3}", iPhoneBookId, strPhoneBookName, iPercent, ePhoneType);
            return strMsg;
        }

        /// <summary>
        /// Pairs a decoded message with the id and name of the physical layer it came from; this is
        /// the item type held in m_listDecodedMsgs and passed to the co-process.
        /// </summary>
        public class clsDecodedMsgInfo
        {
            public string m_strPhysicalLayerId;
            public string m_strPhysicalLayerName;
            public clsDecodedMessage m_dmsg = new clsDecodedMessage();

            /// <summary>
            /// The parameterless constructor leaves the id and name null and keeps a new empty
            /// clsDecodedMessage.
            /// </summary>
            public clsDecodedMsgInfo()
            {
            }

            public clsDecodedMsgInfo(string strPhysicalLayerId, string strPhysicalLayerName, clsDecodedMessage dmsg)
            {
                this.m_strPhysicalLayerId = strPhysicalLayerId;
                this.m_strPhysicalLayerName = strPhysicalLayerName;
                this.m_dmsg = dmsg;
            }
        }

        /// <summary>
        /// Standard ServiceBase disposal: releases the designer container, if one exists, before
        /// the base cleanup.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Sets ServiceName, which is the name the service manager uses to identify and control
        /// this service.
        /// </summary>
        private void InitializeComponent()
        {
            ServiceName = "JalvoVexService";
        }
    }
}
