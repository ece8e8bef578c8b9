/*
 * Represents one recorder server and relays its TCP traffic to popup clients. clsSQLMng creates
 * instances and calls SetActivationState on each poll, which opens a TCP client on port 2001 when
 * the server turns active and disconnects it when it turns inactive. Each received text is parsed
 * into a CMsgPacket. Subject 29 stores the channel count; other subjects also send a count request
 * while the count is still 0, then are decoded, given a TF_Id$server$channel$ header and
 * broadcast. Number packets from dial or caller-ID sources start a one-second timer that, on its
 * second tick, looks the digits up in the phone book and broadcasts a subject 111 result. A
 * separate 60-second timer sends subject 100 packets.
 */
using System;
using System.Collections.Generic;
using System.Linq;

using MSILog;
using MSIAuthentication;
using DraleDor;
using LanriLio;
using BRIREVEL;
using RalneTra;

namespace SyraFen
{
    public class clsRecorderServer
    {

        #region Base Class

        /// <summary>
        /// Only Existed_HasRecord counts as active in SetActivationState; Existed and Disable both
        /// mean inactive.
        /// </summary>
        public enum enumActivation
        {
            Existed,
            Existed_HasRecord,
            Disable
        }

        public int m_iServerID;
        public string m_strTF_Id;
        public string m_strServerName;
        public string m_strServerIP;
        public enumActivation m_iIsActive = enumActivation.Existed;
        clsTcpClient m_TcpClient;

        /// <summary>
        /// Activation from the previous and current SetActivationState calls; only a change between
        /// them connects or disconnects.
        /// </summary>
        bool m_bPreStateActivation = false;
        bool m_bCurStateActivation = false;



        /// <summary>
        /// Number packet awaiting lookup while m_timerGetNumber runs; null when nothing is pending.
        /// </summary>
        CMsgPacket m_PacketNumber;
        RalneTra.clsMain m_PhoneBookFinder = new RalneTra.clsMain();

        /// <summary>
        /// Elapsed handlers run on thread-pool threads, so they can run at the same time as
        /// m_Client_Rec.
        /// </summary>
        System.Timers.Timer m_timerGetNumber = new System.Timers.Timer();
        System.Timers.Timer m_timerCallWindowStatus = new System.Timers.Timer();

        /// <summary>
        /// Counts one-second ticks since StartTimerGetNumber; the lookup fires when it reaches 2.
        /// </summary>
        int m_iTimerGetNumber_SecondCounter = 0;
        string m_strNewHeaderNumber = "";

        /// <summary>
        /// Stays 0 until a subject 29 reply arrives; clsMain adds this value across all servers.
        /// </summary>
        public int m_iChannelCount = 0;



        public clsRecorderServer()
        {
            m_timerGetNumber.Interval = 1000;
            m_timerGetNumber.Elapsed += new System.Timers.ElapsedEventHandler(M_timerGetNumber_Elapsed);


            // Started at construction and repeats every 60 seconds.
            m_timerCallWindowStatus.Interval = 60000;
            m_timerCallWindowStatus.Elapsed += new System.Timers.ElapsedEventHandler(M_timerCallWindowStatus_Elapsed);
            m_timerCallWindowStatus.Start();
        }


        /// <summary>
        /// Sends subject 100 with card jumper 254 and index 254 to the recorder over m_TcpClient.
        /// </summary>
        private void M_timerCallWindowStatus_Elapsed(object sender, System.Timers.ElapsedEventArgs e)
        {
            CMsgPacket messageLineCount = new CMsgPacket(clsMain.m_LogMng
                                , CMsgPacket.eTypeProject.TPHOPCU
                                , CMsgPacket.eTypeProject.TPHOPCU
                                , clsMain.m_XmlGroupSubjects.GroupList, CTFConst.m_GroupCode_TelsaRecorder
                                , 100
                                , 254ul
                                , 254
                                , true
                                , new List<CDataStructure>()
                                , true);

            m_TcpClient.SendMsg(messageLineCount.m_TextPacket);
        }


        /// <summary>
        /// Resets the tick counter and stores the packet and header for the second-tick lookup.
        /// DecodeReceivedPacket calls StopTimerGetNumber first, so a newer Number packet replaces a
        /// pending one and restarts the two-second wait.
        /// </summary>
        private void StartTimerGetNumber(CMsgPacket packet, string strNewHeader)
        {
            m_iTimerGetNumber_SecondCounter = 0;
            m_PacketNumber = packet;
            m_strNewHeaderNumber = strNewHeader;


            m_timerGetNumber.Start();
        }

        private void StopTimerGetNumber()
        {
            m_iTimerGetNumber_SecondCounter = 0;
            m_PacketNumber = null;
            m_strNewHeaderNumber = "";

            m_timerGetNumber.Stop();
        }


        /// <summary>
        /// On the second tick, about two seconds after start, resolves the stored packet if it is
        /// subject 33. The timer is then stopped whether or not anything was sent.
        /// </summary>
        private void M_timerGetNumber_Elapsed(object sender, System.Timers.ElapsedEventArgs e)
        {
            m_iTimerGetNumber_SecondCounter++;
            if (m_iTimerGetNumber_SecondCounter == 2)
            {
                if (m_PacketNumber != null)
                {
                    if (m_PacketNumber.m_Subject.Code == 33)
                    {

                        // Digits come from data items 1 onward; item 0 holds the source kind
                        // checked in DecodeReceivedPacket.
                        string strNumber = GetNumber(m_PacketNumber.m_listData);


                        string strPhoneBookName = "";
                        int iPhoneBookId = 0;
                        int iPercent = 0;
                        enumPhoneType ePhoneType = enumPhoneType.None;
                        FindPhoneBookInfo(strNumber, ref iPhoneBookId, ref iPercent, ref strPhoneBookName, ref ePhoneType);

                        // Broadcast only for a 3-character number, one longer than 5 characters,
                        // or an exact match. For example, a 4-digit number matched at 80 percent
                        // is dropped, while the same number at 100 percent is sent.
                        if (strNumber.Length == 3 || strNumber.Length > 5 || iPercent == 100)
                        {
                            List<CDataStructure> listDataFinal = new List<CDataStructure>();
                            listDataFinal.Add(new CDataStructure("Id", iPhoneBookId.ToString()));
                            listDataFinal.Add(new CDataStructure("Percent", iPercent.ToString()));
                            // Sends the type's integer value with a text label; any value outside
                            // the four listed falls back to None.
                            switch (ePhoneType)
                            {
                                case enumPhoneType.None:
                                    listDataFinal.Add(new CDataStructure("Type", ((int)(RalneTra.enumPhoneType.None)).ToString(), "None"));
                                    break;
                                case enumPhoneType.Tel:
                                    listDataFinal.Add(new CDataStructure("Type", ((int)(RalneTra.enumPhoneType.Tel)).ToString(), "Tel"));
                                    break;
                                case enumPhoneType.Mob:
                                    listDataFinal.Add(new CDataStructure("Type", ((int)(RalneTra.enumPhoneType.Mob)).ToString(), "Mob"));
                                    break;
                                case enumPhoneType.Fax:
                                    listDataFinal.Add(new CDataStructure("Type", ((int)(RalneTra.enumPhoneType.Fax)).ToString(), "Fax"));
                                    break;
                                default:
                                    listDataFinal.Add(new CDataStructure("Type", ((int)(RalneTra.enumPhoneType.None)).ToString(), "None"));
                                    break;
                            }
                            listDataFinal.Add(new CDataStructure("Name", strPhoneBookName));




                            //Number
                            CMsgPacket messageLineCount = new CMsgPacket(clsMain.m_LogMng
                                , CMsgPacket.eTypeProject.TPHOPCU
                                , CMsgPacket.eTypeProject.TPHOPCU
                                , clsMain.m_XmlGroupSubjects.GroupList, CTFConst.m_GroupCode_TelsaRecorder
                                , 111
                                , m_PacketNumber.m_iCardJumper
                                , m_PacketNumber.m_iIndexValue
                                , false
                                , listDataFinal
                                , true);

                            // Carries the same TF_Id$server$channel$ header as the Number packet
                            // that started the timer.
                            clsMain.m_popupLogServer.SendMsgToAllAuthenticationClient(m_strNewHeaderNumber + messageLineCount.m_TextPacket);

                        }
                    }
                }

                StopTimerGetNumber();
            }
        }


        /// <summary>
        /// Called on every poll for each listed server. A change from inactive to Existed_HasRecord
        /// creates a new TCP client to the server name on port 2001 and subscribes m_Client_Rec. A
        /// change the other way disconnects it. An unchanged state does nothing, so repeated polls
        /// do not reconnect.
        /// </summary>
        public void SetActivationState()
        {
            m_bPreStateActivation = m_bCurStateActivation;

            if (m_iIsActive == enumActivation.Existed_HasRecord)
            {
                m_bCurStateActivation = true;
            }
            else
            {
                m_bCurStateActivation = false;
            }

            clsMain.m_LogMng.AddReportLog("Pre     : " + m_bPreStateActivation.ToString(), 1, 3);
            clsMain.m_LogMng.AddReportLog("Current : " + m_bCurStateActivation.ToString(), 1, 3);

            if (m_bPreStateActivation == false && m_bCurStateActivation == true)
            {
                clsMain.m_LogMng.AddReportLog("Connect to Record Server : " + m_strServerName, 1, 3);
                m_TcpClient = new clsTcpClient(m_strServerName, 2001, "PASSWORD_PLACEHOLDER", false);
                m_TcpClient.m_eventReceived += new clsTcpClient.RecHandler(m_Client_Rec);
            }
            else if (m_bPreStateActivation == true && m_bCurStateActivation == false)
            {
                m_TcpClient.Disconnect();
            }
        }
        private void m_Client_Rec(string strMsg)
        {
            // Text containing welcome, password or help, in any case, is dropped before parsing.
            if (strMsg.ToLower().Contains("welcome") == true)
                return;
            if (strMsg.ToLower().Contains("password") == true)
                return;
            if (strMsg.ToLower().Contains("help") == true)
                return;




            // Parses the raw text against the loaded subject groups; results that fail validation
            // or have no subject name are dropped.
            CMsgPacket packet = new CMsgPacket(clsMain.m_LogMng
                                , CMsgPacket.eTypeProject.AUTO
                                , CMsgPacket.eTypeProject.AUTO
                                , clsMain.m_XmlGroupSubjects.GroupList
                                , strMsg
                                , true);

            if (packet.m_bValid == false || packet.m_Subject.Name == null)
                return;



            // The channel count is the first data value; a non-numeric value is logged and leaves
            // the count unchanged.
            if (packet.m_Subject.Code == 29)
            {
                try
                {
                    m_iChannelCount = Convert.ToInt32(packet.m_listData[0].m_strValue);
                }
                catch (Exception ex)
                {
                    clsMain.m_LogMng.AddExceptionLog(ex.Message, 1, 3);
                }
            }
            else
            {
                // While the count is unknown, every other packet also sends a subject 29 request
                // with card jumper ulong.MaxValue and index -1. Requests repeat until a reply sets
                // a nonzero count.
                if (m_iChannelCount == 0)
                {
                    //Get ChannelCount
                    CMsgPacket messageLineCount = new CMsgPacket(clsMain.m_LogMng
                                                , CMsgPacket.eTypeProject.TPHOPCU
                                                , CMsgPacket.eTypeProject.TPHOPCU
                                                , clsMain.m_XmlGroupSubjects.GroupList, CTFConst.m_GroupCode_TelsaRecorder
                                                , 29
                                                , ulong.MaxValue
                                                , -1
                                                , true
                                                , new List<CDataStructure>()
                                                , true);

                    m_TcpClient.SendMsg(messageLineCount.m_TextPacket);
                }


                DecodeReceivedPacket(packet);
            }


        }

        private void DecodeReceivedPacket(CMsgPacket packet)
        {

            //Find Channel Name
            int channelNum = packet.m_iIndexValue;
            // For these index kinds the index is incremented before the name lookup, so index 0 on
            // Channel queries channel 1; other kinds are used as they are.
            if (packet.m_Subject.Index.Name == "Channel" || packet.m_Subject.Index.Name == "ReadDataChannel" ||
                packet.m_Subject.Index.Name == "WriteVoiceChannel" || packet.m_Subject.Index.Name == "WriteDataChannel")
                channelNum++;

            string channelName = GetChannelName(packet.m_iCardJumper.ToString(), channelNum.ToString());

            
            // For example, TF_Id abc, server REC1 and channel Line1 give abc$REC1$Line1$; an
            // unknown channel gives abc$REC1$$.
            string strNewHeader = m_strTF_Id + "$" + m_strServerName + "$" + channelName + "$";


            //Send event to popup
            if (packet.m_Subject.Name == "CallWindow"
                || packet.m_Subject.Name == "RecordingFileName"
                || packet.m_Subject.Name == "Number"
                )
            {
                clsMain.m_popupLogServer.SendMsgToAllAuthenticationClient(strNewHeader + packet.m_TextPacket);
            }


            //Send packet Number  after that send CallWindowPhonebook
            if (packet.m_Subject.Name == "Number")
            {
                // Only dial and caller-ID sources restart the lookup timer; other Number kinds are
                // only forwarded.
                if (packet.m_listData[0].m_strValueName.Trim() == "PRI_Dial"
                    || packet.m_listData[0].m_strValueName.Trim() == "PRI_CID"
                    || packet.m_listData[0].m_strValueName.Trim() == "DTMF_Dial"
                    || packet.m_listData[0].m_strValueName.Trim() == "DTMF_CID"
                    || packet.m_listData[0].m_strValueName.Trim() == "FSK_CID"
                    )
                {

                    StopTimerGetNumber();
                    StartTimerGetNumber(packet, strNewHeader);
                }
            }
           

        }

        /// <summary>
        /// Returns an empty string when the card or channel is not numeric or no row matches.
        /// </summary>
        private string GetChannelName(string strCardNum, string strChannelNum)
        {
            return clsMain.m_SqlMng.GetChanneName(m_iServerID, strCardNum, strChannelNum);
        }

        /// <summary>
        /// Concatenates items from index 1 onward: items [x, "12", "34"] give "1234", and fewer
        /// than two items give an empty string.
        /// </summary>
        private string GetNumber(List<CDataStructure> listData)
        {
            string strNumber = "";

            if (listData.Count >= 2)
            {
                for (int i = 1; i < listData.Count; i++)
                {
                    strNumber = strNumber + listData[i].m_strValue;
                }
            }

            return strNumber;
        }

        /// <summary>
        /// Uses the shared connection string; the error text the finder reports is discarded.
        /// </summary>
        private void FindPhoneBookInfo(string strNumber, ref int iPhoneBookId, ref int iPercent, ref string strPhoneBookName
                                    , ref RalneTra.enumPhoneType ePhoneType)
        {
            string strErr = "";
            m_PhoneBookFinder.Find(clsMain.m_strConnectionString, strNumber, ref strErr
                , ref iPhoneBookId, ref strPhoneBookName, ref iPercent, ref ePhoneType);
        }


        
        #region RecorderServerPath

        /// <summary>
        /// Chooses the host to authenticate against: a path such as \\host\share uses host, and any
        /// other path uses strServer. The result is stored in m_bAuthenticated during construction.
        /// </summary>
        public class clsRecorderServerPath
        {
            public bool m_bAuthenticated;
            public string m_strPath;
            string m_strServer;

            public clsRecorderServerPath(string strPath, string strServer, string strUserName, string strPass)
            {
                m_strPath = strPath;
                #region getServer
                try
                {
                    if (strPath.StartsWith("\\\\"))
                    {
                        string strPath2 = strPath.Remove(0, 2);
                        string[] str1Array = strPath2.Split(new Char[] { '\\' });
                        m_strServer = str1Array[0];

                    }
                    else
                    {
                        m_strServer = strServer;
                    }
                }
                catch
                {
                    // Any exception while parsing the path falls back to strServer.
                    m_strServer = strServer;
                }
                #endregion getServer

                m_bAuthenticated = clsAuthentication.IsAuthenticated(m_strServer, strUserName, strPass, true, false);
            }

        }

        #endregion RecorderServerPath




        #endregion
    }





     
}
