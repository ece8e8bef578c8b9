/*
 * Receives call records over TCP, answers a password prompt, and pushes each record through
 * decode, a database insert under today's Persian date and the same broadcasts as the other
 * readers. SetSetting stores the address and starts a file reader for that host's folder. Start
 * creates the client, hooks its events and sends SMDR. A 10-minute watchdog timer restarts with
 * each decoded record; when it fires, the client is stopped and recreated and a new file reader is
 * started.
 */
using BRIREVEL;
using System;
using System.Net.Sockets;
using System.Threading;
using VelraTor;
using PELRAVELLog;
using System.Timers;

namespace JalvoVex
{
    internal class clsReadFromTcp
    {
        /// <summary>
        /// Replaced on each watchdog restart, after Stop has closed the previous one.
        /// </summary>
        clsReadFromFile m_ReadFromFile;
        string m_strPhysicalLayerId;
        string m_strIP = "";
        int m_iPort;
        string m_strPassword = "";
        clsMain m_CallCenterDecoderEngine;
        clsTcpClient m_TcpClient;
        /// <summary>
        /// AutoReset stays at its default of true, so once started it fires every 10 minutes on a
        /// pool thread unless records keep resetting it.
        /// </summary>
        System.Timers.Timer m_timerLastReceived = new System.Timers.Timer();
        public bool IsOpen()
        {
            // False before the first Start and after Stop, which sets the client to null.
            return m_TcpClient != null && m_TcpClient.IsConnected;
        }

        public clsReadFromTcp()
        {
            m_CallCenterDecoderEngine = new clsMain(svrTelsaCallCenterPhsicalLayer.m_Log, svrTelsaCallCenterPhsicalLayer.m_strConnectionString);
            // 600000 ms is 10 minutes. The timer is started after the first decoded record,
            // or when a connection attempt fails, so the watchdog is idle until then.
            m_timerLastReceived.Interval = 600000;
            m_timerLastReceived.Elapsed += new ElapsedEventHandler(M_timerLastReceived_Elapsed);
        }

        /// <summary>
        /// Drops the link even if it is still connected. Stop closes m_ReadFromFile, which is why a
        /// new file reader is created last; the timer itself keeps running and fires again 10
        /// minutes later unless a record resets it.
        /// </summary>
        private void M_timerLastReceived_Elapsed(object sender, ElapsedEventArgs e)
        {
            svrTelsaCallCenterPhsicalLayer.m_Log.AddReportLog("No recevied more than 10 minutes --> restart tcp",
                                                                            clsLog.REPORT, clsLog.LEVEL_THREE);
            if (m_TcpClient != null && m_TcpClient.IsConnected)
                svrTelsaCallCenterPhsicalLayer.m_Log.AddReportLog(m_strIP + " : is connected", clsLog.REPORT, clsLog.LEVEL_THREE);
            else
                svrTelsaCallCenterPhsicalLayer.m_Log.AddReportLog(m_strIP + " : is disconnected, try to reconnect", clsLog.REPORT, clsLog.LEVEL_THREE);
            Stop(false);
            m_TcpClient = null;
            Start();
            m_ReadFromFile = new clsReadFromFile("TcpIp", m_strPhysicalLayerId, m_strIP);


        }
        /// <summary>
        /// Starts a new file reader on each call, but nothing is sent until Start. An exception is
        /// logged and leaves the fields assigned before it.
        /// </summary>
        public void SetSetting(string strPhysicalLayerId, string strIp, int iPort, string strPassword)
        {
            try
            {
                m_strPhysicalLayerId = strPhysicalLayerId;
                m_strIP = strIp;
                m_iPort = iPort;
                m_strPassword = strPassword;
                svrTelsaCallCenterPhsicalLayer.m_Log.AddReportLog("IP : " + strIp + ", Port : " + iPort,
                                                                      clsLog.REPORT, clsLog.LEVEL_THREE);
                m_ReadFromFile = new clsReadFromFile("TcpIp", strPhysicalLayerId, strIp);
            }
            catch (Exception err)
            {
                svrTelsaCallCenterPhsicalLayer.m_Log.AddExceptionLog(err.Message, clsLog.REPORT, clsLog.LEVEL_THREE);
            }
        }

        public string GetIpAsSetting()
        {
            return m_strIP;
        }

        public string GetPortNumAsSetting()
        {
            return m_iPort.ToString();
        }

        public string GetPasswordAsSetting()
        {
            return m_strPassword;
        }

        public void Start()
        {
            try
            {
                m_TcpClient = new clsTcpClient(m_strIP, m_iPort, false, false);
                m_TcpClient.m_eventReceived += new clsTcpClient.RecHandler(m_TcpClient_Rec);
                m_TcpClient.m_eventLog += new clsTcpClient.LogHandler(M_TcpClient_m_eventLog);
                svrTelsaCallCenterPhsicalLayer.m_Log.AddReportLog("Start Tcp...", clsLog.REPORT, clsLog.LEVEL_THREE);
                // SMDR is sent right after the client is created, before any reply has been seen.
                m_TcpClient.SendMsg("SMDR");
                svrTelsaCallCenterPhsicalLayer.m_Log.AddReportLog("Tcp on port " + m_iPort + " > Send : SMDR", clsLog.REPORT,
                                                                                        clsLog.LEVEL_THREE);
                // The client only logs a failed connect, so an unreachable exchange is retried by
                // the watchdog.
                if (!m_TcpClient.IsConnected)
                    m_timerLastReceived.Start();
            }
            catch (Exception err)
            {
                svrTelsaCallCenterPhsicalLayer.m_Log.AddExceptionLog(err.Message, clsLog.REPORT, clsLog.LEVEL_THREE);
                m_timerLastReceived.Start();
            }
        }

        private void M_TcpClient_m_eventLog(string strMsg)
        {
            svrTelsaCallCenterPhsicalLayer.m_Log.AddReportLog(strMsg, clsLog.REPORT, clsLog.LEVEL_THREE);
        }

        /// <summary>
        /// Closes the file reader, disconnects and clears the client, but leaves the watchdog timer
        /// running; it runs on the caller's thread or on the timer's thread.
        /// </summary>
        public void Stop(bool bExitProgram)
        {
            try
            {
                if (m_ReadFromFile != null)
                    m_ReadFromFile.Close();
                if (m_TcpClient != null)
                {
                    m_TcpClient.Disconnect();
                    svrTelsaCallCenterPhsicalLayer.m_Log.AddReportLog("Stop Tcp...", clsLog.REPORT, clsLog.LEVEL_THREE);
                }
                m_TcpClient = null;
            }
            catch (Exception err)
            {
                svrTelsaCallCenterPhsicalLayer.m_Log.AddExceptionLog(err.Message, clsLog.REPORT, clsLog.LEVEL_THREE);
            }
        }

        /// <summary>
        /// Same Persian yyyymmdd packing as the serial reader: month 4 and day 10 add 410 to
        /// year×10000.
        /// </summary>
        private int GetTodayDate()
        {
            DateTime dtNow = DateTime.Now;
            System.Globalization.PersianCalendar pc = new System.Globalization.PersianCalendar();
            return pc.GetYear(dtNow) * 10000 + pc.GetMonth(dtNow) * 100 + pc.GetDayOfMonth(dtNow);
        }

        /// <summary>
        /// Called for each message the client delivers. Text containing "password" in any case is
        /// treated as a prompt and answered with the stored password; it is not decoded and does
        /// not reset the watchdog.
        /// </summary>
        void m_TcpClient_Rec(string strMsg)
        {
            try
            {
                svrTelsaCallCenterPhsicalLayer.m_Log.AddReportLog("Tcp on port " + m_iPort + " > Rec : " + strMsg,
                                                                            clsLog.REPORT, clsLog.LEVEL_THREE);
                if (strMsg.ToLower().Contains("password"))
                {
                    m_TcpClient.SendMsg(m_strPassword);
                    svrTelsaCallCenterPhsicalLayer.m_Log.AddReportLog("Tcp on port " + m_iPort + " > Send : ********",
                                                                                 clsLog.REPORT, clsLog.LEVEL_THREE);
                }
                else
                {
                    // Every CR and LF is removed, so "A\r\nB\r\n" arriving at once becomes the
                    // single record "AB"; a message of only line breaks is ignored.
                    string strLine = strMsg.Replace("\r", "").Replace("\n", "");
                    if (strLine.Length > 0)
                    {
                        strLine = strLine.Trim();
                        svrTelsaCallCenterPhsicalLayer.m_Log.AddSuccessfullyLog("Read data from Tcp : " + m_strIP + " : " + strLine,
                                                                                                clsLog.REPORT, clsLog.LEVEL_THREE);
                        clsDecodedMessage objDecodedMessage = m_CallCenterDecoderEngine.Decode(strLine.Replace("'", ":"), m_strPhysicalLayerId);
                        svrTelsaCallCenterPhsicalLayer.m_Database.InsertDecodedMsg(GetTodayDate(), m_strPhysicalLayerId,
                                                                                   strLine.Replace("'", ":"),
                                                                                   objDecodedMessage.m_iStatus,
                                                                                   objDecodedMessage.m_iStartDate, objDecodedMessage.m_iStartTime,
                                                                                    objDecodedMessage.m_strExt, objDecodedMessage.m_strCo, objDecodedMessage.m_iDirection,
                                                                                    objDecodedMessage.m_strCallNumber, objDecodedMessage.m_strCallerID, objDecodedMessage.m_iRing, objDecodedMessage.m_iDuration,objDecodedMessage.m_bIsInternal, objDecodedMessage.m_bIsTransfer,
                                                                                     objDecodedMessage.m_bIsNotAnswer);

                        svrTelsaCallCenterPhsicalLayer.SendDecodedMessage(m_strPhysicalLayerId, m_strIP, objDecodedMessage);
                        svrTelsaCallCenterPhsicalLayer.m_TcpRawMessageReporter.SendMsgToAllAuthenticationClient(m_strPhysicalLayerId + "||" + strLine);
                        svrTelsaCallCenterPhsicalLayer.m_WriteToTcp.SendData(strLine);

                        // Stop then Start restarts the 10-minute count from now; Start alone on a
                        // running timer would not.
                        m_timerLastReceived.Stop();
                        m_timerLastReceived.Start();
                    }
                }
            }
            catch (Exception err)
            {
                svrTelsaCallCenterPhsicalLayer.m_Log.AddExceptionLog(err.Message, clsLog.REPORT, clsLog.LEVEL_THREE);
                // Holds up the calling thread for 1 s before control returns to the client.
                Thread.Sleep(1000);
            }
        }
    }
}
