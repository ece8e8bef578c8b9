/*
 * Runs as a hidden form that takes text messages from a TCP client, queues them, and hands each
 * one to the UI thread on a worker thread. There each message is decoded in one of two ways,
 * chosen by the mode read from settings: as a centralizer packet with four '$'-separated parts, or
 * as a call-center record with eighteen '|'-separated key=value fields. A decoded message finds or
 * creates a popup, keyed by card and channel or by CO and extension, then sets its color, numbers,
 * phone-book entry or playback path. A shared static list of popups drives their stacking from the
 * bottom-right of the screen's working area. Start must be called after construction to connect
 * and begin reading, and ExitPopUp stops the reader.
 */
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Security.Authentication;
using System.Threading;
using System.Windows.Forms;
using Microsoft.SqlServer.Server;
using BRADATEC;
using BRIREVEL;
using DraleDor;
using LanriLio;
using MSILog;
using CydeLin;
using System.Data.SqlClient;
using MSIAuthentication;
using MSIEncryption;

namespace BrabeZa
{
    public class clsMng : Form
    {
        #region attributes
        /// <summary>
        /// Cache of recorder-server rows. Start fills it in full, and GetRecorderServer adds rows
        /// for an id it has to fetch from the database.
        /// </summary>
        private List<clsRecordServer> m_listRecorderServer = new List<clsRecordServer>();

        /// <summary>
        /// Message definitions loaded in Start. CMsgPacket needs their group list, so centralizer
        /// decoding depends on Start having read the XML.
        /// </summary>
        private static CXmlStructure.SubjectXmlDoc m_XmlGroupSubject;
        /// <summary>
        /// Gets each received message, each decode attempt and any reader-thread exception.
        /// </summary>
        public clsLog m_GeneralLog;
        public static string m_strConnectionString;

        private static clsTcpClient m_TcpClient;
        /// <summary>
        /// Cleared by ExitPopUp. OnReadQueueOfTcpReceived checks it only at the top of each pass,
        /// so a queue already being drained is finished first.
        /// </summary>
        bool m_bContinue = true;
        private Thread m_thReadQueueOfReceivedTcp;
        /// <summary>
        /// Set by the constructor. Its numeric id drives UserAccess, and its string id selects the
        /// per-user popup setting.
        /// </summary>
        public static clsUser m_User;

        /// <summary>
        /// Carries messages from the TCP receive handler to the reader thread. The concurrent queue
        /// lets both sides use it without a lock.
        /// </summary>
        private ConcurrentQueue<String> m_listTcpReceived = new ConcurrentQueue<string>();

        /// <summary>
        /// Set in Start to OnMainJobDelegate so the reader thread can Invoke decoding onto the
        /// form's thread.
        /// </summary>
        public MainJobDelegate m_MainJobDelegate;

        /// <summary>
        /// Every open popup in creation order. The last entry anchors the placement of the next
        /// popup, and ArrangeWindows lays them out in list order.
        /// </summary>
        private static List<frmPopup> m_listWindows = new List<frmPopup>();
        /// <summary>
        /// Working-area size captured by GetScreen in Start; it stays zero until then.
        /// </summary>
        private static int m_iHeightScreen = 0;
        private static int m_iWidthScreen = 0;
        /// <summary>
        /// Fixed popup size used for tiling. For example, a working area 1040 pixels high fits 1040
        /// / 145 = 7 popups per column.
        /// </summary>
        private const int m_iHeightPopupWindow = 145;
        private const int m_iWidthPopupWindow = 260;
        /// <summary>
        /// Created lazily by AddPerChannelLog and closed by ExitPopUp.
        /// </summary>
        public static List<clsChannelLog> m_listPerChannelLog = new List<clsChannelLog>();
        /// <summary>
        /// 1 selects centralizer decoding and port 3022; any other value selects call-center
        /// decoding and port 4023. GetTcpPortNumber sets it from the settings.
        /// </summary>
        public static int m_iMode = 1;
       

        public delegate void MainJobDelegate(string strMsg);
        public delegate void delShowFacturs(int iCompanyPersonId);
        public delegate void delShowFinancialDocuments(int iCompanyPersonId);
        public delegate void delShowInteraction(int iCompanyPersonId);
        public delegate void delShowRecords(string strWhere, bool bInCurrentMonth);
        /// <summary>
        /// Raised by the NewWindow_ relay handlers when a popup asks for records, invoices,
        /// financial documents or interactions.
        /// </summary>
        public event delShowRecords m_evtShowRecords;
        public event delShowFacturs m_evtShowFacturs;
        public event delShowFinancialDocuments m_evtShowFinancialDocument;
        public event delShowInteraction m_evtShowInteraction;

        public delegate void CloseAllWindowHandler();
        public static event CloseAllWindowHandler m_eventCloseAllWindow;

        /// <summary>
        /// Notifies the subscribers, then calls SetStopSaveCentralizer on the first popup until
        /// m_listWindows is empty. In the shown code, entries leave that list only in
        /// FWindow_m_evtCloseWin. Exceptions are swallowed.
        /// </summary>
        public static void RaisedCloseAllWindow()
        {
            try
            {
                // The event is copied to a local so that an unsubscribe between the null check and
                // the call cannot make it null.
                CloseAllWindowHandler handler = m_eventCloseAllWindow;
                if (handler != null)
                {
                    handler();
                }

                while (m_listWindows.Count > 0)
                {
                    m_listWindows[0].SetStopSaveCentralizer();
                }
            }
            catch
            {
            }
        }
        #endregion
        #region methods

        /// <summary>
        /// Stores the connection string and the user in static fields shared by the whole class. No
        /// connection or thread starts until Start runs.
        /// </summary>
        public clsMng(string strConnectionString, string strUserTF_Id, int iUserId, string strPassword)
        {
            InitializeComponent();
            // Hidden and fully transparent: the form serves only as the UI thread that the reader
            // thread Invokes onto.
            Visible = false;
            Opacity = 0;
            m_strConnectionString = strConnectionString;
            m_User = new clsUser(strUserTF_Id, iUserId, strPassword);
            m_GeneralLog = new clsLog("BrabeZa\\GeneralLog", false);
        }
        private void clsMng_FormClosing(object sender, FormClosingEventArgs e)
        {
            try
            {
                ExitPopUp();
            }
            catch
            {
            }

        }

        /// <summary>
        /// Closes every per-channel log first, then clears m_bContinue so the reader loop ends.
        /// </summary>
        public void ExitPopUp()
        {
            try
            {
                for (int i = 0; i < m_listPerChannelLog.Count; i++)
                {
                    m_listPerChannelLog[i].m_LogFile.Close();
                }
                m_bContinue = false;
            }
            catch
            {
            }

        }

        /// <summary>
        /// Receive handler attached in Start. It only enqueues, leaving logging and decoding to
        /// OnReadQueueOfTcpReceived.
        /// </summary>
        void m_Client_Rec(string strMsg)
        {
            try
            {
                m_listTcpReceived.Enqueue(strMsg);
            }
            catch
            {
            }

        }
        /// <summary>
        /// Runs on the UI thread once per message. The per-user popup setting is read from the
        /// database for every message, and m_iMode picks the decoder. Exceptions are swallowed, so
        /// a message that fails to decode is dropped.
        /// </summary>
        public void OnMainJobDelegate(string strMsg)
        {
            try
            {
                bool bMode = GetShowPopUpWindowSetting();
                if (bMode == true)
                {

                    if (m_iMode == 1)
                    {
                        DecodeReceivedMsgFromCentralizer(strMsg);
                    }
                    else
                    {
                        DecodeReceivedMsgFromCallCenter(strMsg);
                    }
                }

            }
            catch (Exception ex)
            {

            }

        }
        /// <summary>
        /// Reader-thread loop. When the queue is empty it sleeps, otherwise it drains the whole
        /// queue, logging each message and passing it on. An exception is logged and the loop keeps
        /// going.
        /// </summary>
        private void OnReadQueueOfTcpReceived()
        {
            while (m_bContinue)
            {
                try
                {
                    if (m_listTcpReceived.Count == 0)
                    {
                        Thread.Sleep(200);
                        
                    }
                    else
                    {
                        while (m_listTcpReceived.Count > 0)
                        {
                            String strMsg = "";
                            // Only this thread dequeues, so after the Count check TryDequeue finds
                            // an item.
                            m_listTcpReceived.TryDequeue(out strMsg);
                            m_GeneralLog.AddReportLog("Received : " + strMsg);
                            // to invoke main thread
                            if (this.InvokeRequired == true)
                            {
                                // Invoke blocks until the UI thread has handled the message, so
                                // messages are decoded one at a time in arrival order.
                                this.Invoke(m_MainJobDelegate, new object[] { strMsg });
                            }
                            else
                            {
                                OnMainJobDelegate(strMsg);
                            }
                        }

                    }
                    // Runs after every pass, including after the 200 ms idle sleep, so idle
                    // polling happens about every 250 ms.
                    Thread.Sleep(50);
                }
                catch (Exception ex)
                {
                    m_GeneralLog.AddExceptionLog(ex.Message);
                }

            }

        }
        /// <summary>
        /// Expects 'serverId$serverName$channelName$packet' and rejects anything that does not
        /// split into exactly four parts. For 'A1$Rec1$Ch3$&lt;packet&gt;', the server id is A1 and
        /// &lt;packet&gt; is parsed against the loaded subjects. Returns true for any valid packet,
        /// even one that leads to no popup.
        /// </summary>
        private bool DecodeReceivedMsgFromCentralizer(string strRec)
        {
            m_GeneralLog.AddReportLog("Waited to be decoded : " + strRec);
            String[] strParams = strRec.Split('$');

            if (strParams.Length != 4)
            {
                return false;
            }
            string strRecorderServerTF_Id = strParams[0];
            string strRecordServerName = strParams[1];
            string strChennelName = strParams[2];
            string strPacket = strParams[3];
            //filter this packet
            CMsgPacket msg = new CMsgPacket(null, CMsgPacket.eTypeProject.TelsaTranslator, CMsgPacket.eTypeProject.TelsaTranslator, m_XmlGroupSubject.GroupList,
                                       strPacket, true);
            if (msg.m_bValid == true)
            {
                m_GeneralLog.AddReportLog("Valid Packet String : " + strPacket);
                // Card and channel come from the packet itself. Together with the server id they
                // key both the popup and the per-channel log.
                ulong iCard = msg.m_iCardJumper;
                int iChannel = (int)msg.m_iIndexValue;
                AddPerChannelLog(iCard, iChannel, "Rec Packet : " + msg.m_TextPacket);
                frmPopup Window =   FindWindow(iCard, iChannel, strRecorderServerTF_Id, strRecordServerName, strChennelName);
                // Only a CallWindow packet whose first value is 1 creates a popup; other subjects
                // for an unknown channel are ignored. The else branch also runs when no popup
                // exists and none was created.
                if (Window == null && (msg.m_Subject.Name == "CallWindow" && msg.m_listData[0].m_strValue == 1.ToString()))
                {
                    m_GeneralLog.AddReportLog("Window was not existed, must be created : " + string.Format("Card={0}, Channel={1}", iCard, iChannel));
                    Window = CreateWindow(iCard, iChannel, strRecorderServerTF_Id, strRecordServerName, strChennelName);
                }
                else
                {
                    m_GeneralLog.AddReportLog("Window was existed : " + string.Format("Card={0}, Channel={1}", iCard, iChannel));
                }
                // Identity is refreshed on every packet. The null-conditional skips the call when
                // there is no popup.
                Window?.SetGeneralInfo(iCard, iChannel, strRecorderServerTF_Id, strChennelName);

                
                m_GeneralLog.AddReportLog("Subject Name : " + msg.m_Subject.Name);
                if (Window != null)
                {
                    switch (msg.m_Subject.Name)
                    {
                        case "CallWindow":
                            {
                                 if(msg.m_listData[0].m_strValue == 0.ToString())
                                 {
                                    Window.Close();
                                 }
                                 // Fields 1 and 2 must parse as integers, or Convert throws and
                                 // OnMainJobDelegate swallows the exception.
                                 Window.SetCallType(Convert.ToInt32(msg.m_listData[1].m_strValue));
                                 Window.SetColor(Convert.ToInt32(msg.m_listData[2].m_strValue));

                            }
                            break;
                        case "Number":
                            {
                                string strNumber = "";
                                // Field 0 gives only the label through its value name; the values
                                // from field 1 onward are joined. For example, values '021', '555'
                                // and '12' give '02155512'.
                                for (int i = 1; i < msg.m_listData.Count; i++)
                                    strNumber += msg.m_listData[i].m_strValue;

                                Window.SetNumber(msg.m_listData[0].m_strValueName, strNumber);
                            }
                            break;
                        case "PhoneBook":
                            {
                                m_GeneralLog.AddReportLog("Phonebook packet : " + "Id=" + msg.m_listData[0].m_strValue + ", " +
                                    "Percent=" + msg.m_listData[1].m_strValue + ", " +
                                    "Type=" + msg.m_listData[2].m_strValue + ", " +
                                    "Name=" + msg.m_listData[3].m_strValue
                                    );
                                // The arguments are ordered differently from the log line: id,
                                // then name (field 3), percent (field 1), and the value name of
                                // the type field (field 2).
                                Window.SetPhoneBook(msg.m_listData[0].m_strValue, msg.m_listData[3].m_strValue, msg.m_listData[1].m_strValue, msg.m_listData[2].m_strValueName);
                            }
                            break;

                        case "RecordingFileName":
                            {
                                Window.SetFileName(msg.m_listData[0].m_strValue);
                                string strServerName = "";
                                string strUserName = "";
                                string strPasword = "";
                                // Resolves the playback path and fills in the server credentials
                                // from the cached recorder servers. If no path is resolved, an
                                // empty string is passed on.
                                string strPath =  GetRecorderServerPath(strRecorderServerTF_Id, msg.m_listData[0].m_strValue, ref strServerName, ref strUserName, ref strPasword);

                                Window.InitOnlinePlay(strServerName, strUserName, strPasword, strPath);
                            }
                            break;
                    }
                }
                return true;
            }
            return false;
        }
        /// <summary>
        /// Expects eighteen '|'-separated 'key=value' fields. Keys are ignored and only position
        /// matters. A popup is touched only when the logged-in user owns the extension and field 10
        /// is '0'. A message with another field count is skipped but still returns true; false
        /// comes only from an exception.
        /// </summary>
        private bool DecodeReceivedMsgFromCallCenter(string strRec)
        {
            try
            {
                String[] strParams = strRec.Split('|');

                if (strParams.Length == 18)
                {
                    
                    string strCallCenterTF_Id = GetValue(strParams[0]);

                    string strCallCenterName = GetValue(strParams[1]);

                    string strCOName = GetValue(strParams[2]);

                    string strCallId = GetValue(strParams[3]);

                    string strCo = GetValue(strParams[4]);

                    string strExt = GetValue(strParams[5]);

                    string strCallNumber = GetValue(strParams[6]); // incoming number

                    string strCallerId = GetValue(strParams[7]); // callerid

                    string strState = GetValue(strParams[8]);

                    string strParam9 = GetValue(strParams[9]);

                    string strZero = GetValue(strParams[10]);

                    string strParam11 = GetValue(strParams[11]);
                    string strParam12 = GetValue(strParams[12]);
                    string strParam13 = GetValue(strParams[13]);
                    string strActive = GetValue(strParams[14]);
                    string strNew = GetValue(strParams[15]);
                    string strHold = GetValue(strParams[16]);
                    string strPhoneBookName = GetValue(strParams[17]);


                    // Queries the database on every message.
                    if (UserAccess(m_User.m_iId, strExt) == true)
                    {
                        if (strZero.Trim() == "0")
                        {
                            frmPopup Window = FindWindow(strCo, strExt, strCallCenterTF_Id, strCallCenterName);
                           
                            // Only a call marked New creates a popup; updates for an unknown CO
                            // and extension are otherwise dropped.
                            if (Window == null && strNew == "Yes")
                            {
                                Window = CreateWindow(strCo, strExt, strCallCenterTF_Id, strCallCenterName);
                            }
                            if( Window != null)
                            {
                                if (strNew == "Yes")
                                {
                                    Window.SetColor(4);
                                }

                                // The color rules apply in order, so Active or Hold overrides New.
                                // For example, New=Yes with Active=Yes ends with color 2.
                                if (strActive == "Yes" || strHold == "Yes")
                                {
                                    Window.SetColor(2);
                                }

                                if (strActive == "No" && strHold == "No" && strNew == "No")
                                {
                                    Window.Close();
                                }

                                // Empty values leave the popup's current numbers as they are.
                                if (strCallerId.Length != 0)
                                    Window.SetNumber("CallerId", strCallerId);

                                if (strCallNumber.Length != 0)
                                    Window.SetNumber("CallNumber", strCallNumber);

                                if (strPhoneBookName.Length != 0)
                                {
                                    // Phone-book text has the form 'a-b-c-d'. It is used only when
                                    // it has exactly four parts and a non-empty second part, so a
                                    // name that itself contains '-' splits into more parts and is
                                    // skipped.
                                    string[] strName = strPhoneBookName.Split('-');

                                    if (strName.Length == 4)
                                    {

                                        if (strName[1].Length > 0)
                                        {
                                            Window.SetPhoneBook(strName[0], strName[1], strName[2], strName[3]);
                                        }

                                    }
                                }

                            }

                        }

                    }


                    return true;
                }
                else
                    return true;
            }
           catch
            {
                return false;
            }

        }
       
        /// <summary>
        /// This relay and the three below forward a popup's request to this form's subscribers.
        /// Nothing happens if none are attached.
        /// </summary>
        private void NewWindow_m_evtShowRecords(string strWhere,bool bInCurrentMonth)
        {
            if (m_evtShowRecords != null)
            {
                m_evtShowRecords(strWhere, bInCurrentMonth);
            }
        }
        private void NewWindow_m_evtShowFinancialDocuments(int iCompanyPerson)
        {
            if (m_evtShowFinancialDocument != null)
            {
                m_evtShowFinancialDocument(iCompanyPerson);
            }
        }

        private void NewWindow_m_evtShowFacturs(int iCompanyPersonId)
        {
            if (m_evtShowFacturs != null)
            {
                m_evtShowFacturs(iCompanyPersonId);
            }
        }

        private void NewWindow_m_evtShowInteraction(int iCompanyPersonId)
        {
            if (m_evtShowInteraction != null)
            {
                m_evtShowInteraction(iCompanyPersonId);
            }
        }

        /// <summary>
        /// Close handler wired in CreateWindow. It drops the popup from the shared list, disposes
        /// it, re-tiles the remaining popups so the gap closes, and forces a garbage collection.
        /// </summary>
        private void FWindow_m_evtCloseWin(frmPopup f)
        {
            m_listWindows.Remove(f);
            f.Dispose();
            ArrangeWindows();
            GC.Collect();
        }
        /// <summary>
        /// Returns the trimmed text after '=' in 'key=value'. Input with no '=' or more than one
        /// returns empty: 'Ext= 201 ' gives '201', but 'Name=a=b' gives ''.
        /// </summary>
        private string GetValue(string str)
        {
            String[] strValue = str.Split('=');
            if (strValue.Length == 2)
            {
                return strValue[1].Trim();
            }
            else
                return "";
        }
        /// <summary>
        /// Start passes this setting to clsTcpClient as the host. Any failure returns an empty
        /// string.
        /// </summary>
        private string GetTelsaServerMachineName()
        {
            try
            {
                clsGeneralSetting genSetting = new clsGeneralSetting(m_strConnectionString);
                return genSetting.GetStrValue_WithoutEncription("4a07c1b0-e6f4-4223-9212-528896c228b8");

            }
            catch
            {
                return "";
            }
        }
        /// <summary>
        /// If the setting cannot be read, falls back to 1, the centralizer mode.
        /// </summary>
        private int GetShowPopUpWindowMode()
        {
            try
            {
                clsGeneralSetting genSetting = new clsGeneralSetting(m_strConnectionString);
                return genSetting.GetIntValue( "b075e31c-51b2-4278-b71f-0718e062d116");

            }
            catch
            {
                return 1;//centralizer mode
            }
        }
        /// <summary>
        /// Also stores the mode in m_iMode, which OnMainJobDelegate later uses to choose the
        /// decoder, so the port and the decoder come from the same read.
        /// </summary>
        private int GetTcpPortNumber()
        {

            try
            {
                m_iMode = GetShowPopUpWindowMode();
                if (m_iMode == 1)
                    return 3022; //centralizer mode
                else
                    return 4023; // callcenter mode
                
            }
            catch
            {
                return 3022;
            }


        }
        /// <summary>
        /// Uses the working area, so the taskbar is left out of the tiling space.
        /// </summary>
        private void GetScreen()
        {
            m_iHeightScreen = Screen.PrimaryScreen.WorkingArea.Height;
            m_iWidthScreen = Screen.PrimaryScreen.WorkingArea.Width;
        }

        /// <summary>
        /// Re-tiles from the bottom-right corner. Each popup goes one height above the previous one
        /// until a column holds screen height / 145 popups, then a new column starts 260 pixels to
        /// the left. After screen width / 260 columns it wraps back to the first slot. For a
        /// 1920x1040 area there are 7 per column and 7 columns, so the first popup is at (1660,
        /// 895) and the 50th lands on that same slot.
        /// </summary>
        private static void ArrangeWindows()
        {
            try
            {
                int iHeight = m_iHeightScreen / m_iHeightPopupWindow;
                int iWidth = m_iWidthScreen / m_iWidthPopupWindow;
                int i = 1;
                int j = 1;
                for (int wind = 0; wind < m_listWindows.Count; wind++)
                {
                    m_listWindows[wind].SetPosition(new Point(m_iWidthScreen - i * m_iWidthPopupWindow,
                    m_iHeightScreen - j * m_iHeightPopupWindow));
                    j++;
                    if (j > iHeight)
                    {
                        j = 1;
                        i++;
                        if (i > iWidth)
                        {
                            i = 1;
                        }
                    }
                }
            }
            catch
            {
            }

        }

        /// <summary>
        /// Places a new popup relative to the last one in the list. It goes directly above that
        /// popup if it stays on screen, else at the bottom of the next column to the left, else
        /// back at the bottom-right. With an empty list the anchor sits just below the screen, so
        /// the first popup lands at (width - 260, height - 145). For example, a last popup at y =
        /// 50 sends the next one to a new column.
        /// </summary>
        private void SetPositionOfWindowOnScreen(frmPopup fWindow)
        {
            try
            {

                int iNewPositionX = 0;
                int iNewPositionY = 0;
                Point CurrentPos = new Point();
                if (m_listWindows.Count > 0)
                {
                    CurrentPos = m_listWindows[m_listWindows.Count - 1].GetPsition();
                }
                else
                {
                    CurrentPos = new Point(m_iWidthScreen - m_iWidthPopupWindow, m_iHeightScreen);
                }

                if ((CurrentPos.Y - m_iHeightPopupWindow) >= 0)
                {
                    iNewPositionX = CurrentPos.X;
                    iNewPositionY = CurrentPos.Y - m_iHeightPopupWindow;
                }
                else
                {

                    if (CurrentPos.X - m_iWidthPopupWindow >= 0)
                    {
                        iNewPositionX = CurrentPos.X - m_iWidthPopupWindow;
                        iNewPositionY = m_iHeightScreen - m_iHeightPopupWindow;

                    }
                    else
                    {
                        iNewPositionX = m_iWidthScreen - m_iWidthPopupWindow;
                        iNewPositionY = m_iHeightScreen - m_iHeightPopupWindow;

                    }


                }

                fWindow.SetPosition(new Point(iNewPositionX, iNewPositionY));
            }
            catch
            {
            }
        }

        private frmPopup FindWindow(ulong iCard, int iChannel, string strRecordServerTF_Id, string strRecordServerName, string strChannelName)
        {
            try
            {
                // Card, channel and recorder server id identify a popup; the names are not
                // compared.
                return m_listWindows.FirstOrDefault(d => d.m_iCardNum == iCard && d.m_iChannelNum == iChannel
                && d.m_strRecordServerTF_Id == strRecordServerTF_Id);
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// Call-center popups are keyed by CO, extension and call-center id; the name is not
        /// compared.
        /// </summary>
        private frmPopup FindWindow(string strCo, string strExt, string strPhysicalLayerId, string strPysicalLayerName)
        {
            try
            {
                return m_listWindows.FirstOrDefault(d => d.m_strCo == strCo && d.m_strExt == strExt
                && d.m_strCallCenterTF_Id == strPhysicalLayerId);
            }
            catch
            {
                return null;
            }
        }
        /// <summary>
        /// Centralizer variant. It wires the popup's requests and its close event back to this
        /// form, then adds and shows it. The caller sets the popup's identity afterwards through
        /// SetGeneralInfo.
        /// </summary>
        private frmPopup CreateWindow(ulong iCard, int iChannel, string strRecordServerTF_Id, string strRecordServerName, string strChannelName)
        {

            frmPopup fWindow = new frmPopup();

            fWindow.m_evtShowFacturs += new frmPopup.delShowFacturs(NewWindow_m_evtShowFacturs);
            fWindow.m_evtShowFinancialDocuments += new frmPopup.delShowFinancialDocuments(NewWindow_m_evtShowFinancialDocuments);
            fWindow.m_evtShowRecords += new frmPopup.delShowRecords(NewWindow_m_evtShowRecords);
            fWindow.m_evtShowInteraction += new frmPopup.delShowInteraction(NewWindow_m_evtShowInteraction);
            fWindow.m_evtCloseWin += new frmPopup.delCloseWin(FWindow_m_evtCloseWin);
            // Must run before Add: placement anchors on the current last popup, which would
            // otherwise be this one.
            SetPositionOfWindowOnScreen(fWindow);
            m_listWindows.Add(fWindow);
            fWindow.Show();
            return fWindow;
        }

        private frmPopup CreateWindow(string strCo, string strExt, string strPhysicalLayerId, string strPhysicalLayerName)
        {

            frmPopup fWindow = new frmPopup();

            fWindow.m_evtShowFacturs += new frmPopup.delShowFacturs(NewWindow_m_evtShowFacturs);
            fWindow.m_evtShowFinancialDocuments += new frmPopup.delShowFinancialDocuments(NewWindow_m_evtShowFinancialDocuments);
            fWindow.m_evtShowRecords += new frmPopup.delShowRecords(NewWindow_m_evtShowRecords);
            fWindow.m_evtShowInteraction += new frmPopup.delShowInteraction(NewWindow_m_evtShowInteraction);
            fWindow.m_evtCloseWin += new frmPopup.delCloseWin(FWindow_m_evtCloseWin);
            SetPositionOfWindowOnScreen(fWindow);
            // Unlike the centralizer variant, this one sets the identity here, before the popup
            // joins the list that FindWindow searches.
            fWindow.SetGeneralInfo(strCo, strExt, strPhysicalLayerId, strPhysicalLayerName);
            m_listWindows.Add(fWindow);
            fWindow.Show();
            return fWindow;
        }

        /// <summary>
        /// Read from the database for every message. Any failure hides popups.
        /// </summary>
        private bool GetShowPopUpWindowSetting()
        {
            try
            {
                clsGeneralSetting genSetting = new clsGeneralSetting(m_strConnectionString);
                int iBufInt = -1;
                // A user without the setting (its sequence stays -1) sees popups; 1 shows them and
                // any other value hides them.
                int iShow = genSetting.GetIntValue("6ed8463f-73e3-4807-a738-c786ef1bee27", m_User.m_strUserTF_Id, ref iBufInt);
                return iShow == 1 || iBufInt == -1;
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// Loads every active type-1 path joined with its recorder server. Each row becomes a
        /// clsRecordServer, whose constructor decrypts the password and runs one authentication
        /// check per row. A query failure gives an empty list.
        /// </summary>
        private List<clsRecordServer> GetAllRecorderServers()
        {
            List<clsRecordServer> listRecorderServers = new List<clsRecordServer>();
            try
            {
                string strSqlStat = " select * from [dbo].[OfflineRecordServerPath] as p " +
                    " inner join[dbo].[OfflineRecordServers] as rs " +
                    " on rs.tf_id = p.RecorderServerPointer " +
                    " where p.IsActive=1 and p.Type=1";

                string strErr = "";

                DataTable tblResult = new DataTable();

                if (clsGeneralTools.FillDataTable(m_strConnectionString, strSqlStat, ref tblResult, ref strErr))
                {
                    for (int i = 0; i < tblResult.Rows.Count; i++)
                    {
                        clsRecordServer recObj = new clsRecordServer(tblResult.Rows[i]["RecorderServerPointer"].ToString(), tblResult.Rows[i]["ServerName"].ToString(), tblResult.Rows[i]["UserName"].ToString(), tblResult.Rows[i]["Password"].ToString(), tblResult.Rows[i]["Path"].ToString());
                        listRecorderServers.Add(recObj);

                    }
                }
            }
            catch
            {

            }
            return listRecorderServers;

        }

        /// <summary>
        /// Checks the cache first and returns a single entry on a hit. Otherwise it queries the
        /// database for the id and adds each row both to the result and, as a separate object, to
        /// the cache.
        /// </summary>
        private List<clsRecordServer> GetRecorderServer(string strRecorderServerTF_Id)
        {

            List<clsRecordServer> listRecorderServers = new List<clsRecordServer>();
            try
            {
                clsRecordServer rs =  m_listRecorderServer.FirstOrDefault(d => d.m_strTFId.ToLower() == strRecorderServerTF_Id);
                if(rs != null)
                {
                    listRecorderServers.Add(rs);
                    return listRecorderServers;
                }
                string strSqlStat = " select * from [dbo].[OfflineRecordServerPath] as p " +
                    " inner join[dbo].[OfflineRecordServers] as rs " +
                    " on rs.tf_id = p.RecorderServerPointer " +
                    " where p.IsActive=1 and p.Type=1 and p.RecorderServerPointer='" + strRecorderServerTF_Id.Replace("'", "''") + "'";

                string strErr = "";

                DataTable tblResult = new DataTable();

                if (clsGeneralTools.FillDataTable(m_strConnectionString, strSqlStat, ref tblResult, ref strErr))
                {
                    for (int i = 0; i < tblResult.Rows.Count; i++)
                    {
                        listRecorderServers.Add(new clsRecordServer(tblResult.Rows[i]["RecorderServerPointer"].ToString(), 
                            tblResult.Rows[i]["ServerName"].ToString(), tblResult.Rows[i]["UserName"].ToString(), 
                            tblResult.Rows[i]["Password"].ToString(), tblResult.Rows[i]["Path"].ToString()));
                        m_listRecorderServer.Add(new clsRecordServer(tblResult.Rows[i]["RecorderServerPointer"].ToString(),
                            tblResult.Rows[i]["ServerName"].ToString(), tblResult.Rows[i]["UserName"].ToString(),
                            tblResult.Rows[i]["Password"].ToString(), tblResult.Rows[i]["Path"].ToString()));
                    }
                }
            }
            catch
            {

            }
            return listRecorderServers;

        }
        /// <summary>
        /// Uses the first entry whose path contains 'record' in any case and whose server passes
        /// the connection check; the check is retried here while the cached flag is false.
        /// Credentials go into the ref parameters for every such entry, even one that then fails
        /// the check. Returns empty when nothing fits.
        /// </summary>
        private string GetRecorderServerPath(string strRecorderServerTF_Id, string strFileName, ref string strServerName, ref string strUserName, ref string strPassword)
        {
            try
            {

                List<clsRecordServer> listRecorderServer = GetRecorderServer(strRecorderServerTF_Id);
                for (int i = 0; i < listRecorderServer.Count; i++)
                {
                    if (listRecorderServer[i].m_strPath.ToLower().Contains("record"))
                    {
                        strServerName = listRecorderServer[i].m_strServerName;
                        strUserName = listRecorderServer[i].m_strUserName;
                        strPassword = listRecorderServer[i].m_strPassword;

                        if(listRecorderServer[i].m_bConnected == false)
                        {
                            listRecorderServer[i].m_bConnected = listRecorderServer[i].CheckConnectionStatus();
                        }
                        if (listRecorderServer[i].m_bConnected == true)
                        {
                            String strPath = "";

                            // A local server, meaning one whose name contains 'local' or equals
                            // this machine's name, uses the path as stored.
                            if (strServerName.ToLower().Contains("local") || strServerName.ToLower() == System.Environment.MachineName.ToLower())
                            {
                                strPath = listRecorderServer[i].m_strPath;
                            }
                            else
                            {
                                if (listRecorderServer[i].m_strPath.StartsWith("\\\\"))
                                {
                                    strPath = listRecorderServer[i].m_strPath;
                                }
                                else
                                {

                                    // A drive path becomes an administrative share. For example,
                                    // server REC1 with 'D:\Records' gives '\\REC1\D$\Records'.
                                    strPath = "\\\\" + strServerName + "\\" + listRecorderServer[i].m_strPath.Replace(":", "$");
                                }

                            }
                            if (!strPath.EndsWith("\\"))
                                strPath += "\\";

                            // Both paths are normalized so '..' segments are resolved before the
                            // prefix test. The trailing separator stops a sibling such as
                            // '\Records2\' from matching '\Records\'. A file name that climbs out
                            // of the base folder therefore yields an empty string.
                            string strBaseFullPath = Path.GetFullPath(strPath);
                            if (!strBaseFullPath.EndsWith("\\"))
                                strBaseFullPath += "\\";

                            strPath = strPath + strFileName + ".wav";

                            string strFileFullPath = Path.GetFullPath(strPath);
                            if (!strFileFullPath.StartsWith(strBaseFullPath, StringComparison.OrdinalIgnoreCase))
                            {
                                return "";
                            }
                            
                            return strPath;
                        }
                    }
                }




            }
            catch
            {

            }
            return "";

        }
        /// <summary>
        /// Logs are matched on the stored one-based channel number, hence the +1 here. A missing
        /// log is created and registered on first use.
        /// </summary>
        private void AddPerChannelLog(ulong iCard, int iChannel, string strLog)
        {
            try
            {
                clsChannelLog PerChannelLog = m_listPerChannelLog.FirstOrDefault(d => d.m_iCardNumber == iCard && d.m_iChannelNumber == iChannel + 1);
                if (PerChannelLog != null)
                {
                    PerChannelLog.m_LogFile.AddReportLog(strLog);
                }
                else
                {
                    PerChannelLog = new clsChannelLog(iCard, iChannel);
                    m_listPerChannelLog.Add(PerChannelLog);
                    PerChannelLog.m_LogFile.AddReportLog(strLog);
                }

            }
            catch
            {
            }
        }
        /// <summary>
        /// True only when one of the user's internal telephone rows equals the extension exactly as
        /// a string. Failure or no rows means no access. Exceptions are not caught here; they reach
        /// DecodeReceivedMsgFromCallCenter, which returns false.
        /// </summary>
        private bool UserAccess(int iUserId, string strExt)
        {

            string strSqlStat = string.Format("select [chTel] from [dbo].[tblIMS_PersonnelInternalTel] where [iUserId] = {0}", iUserId);
            String strErr = "";

            DataTable tblInfo = new DataTable();

            if (clsGeneralTools.FillDataTable(m_strConnectionString, strSqlStat, ref tblInfo, ref strErr))
            {
                for (int i = 0; i < tblInfo.Rows.Count; i++)
                {
                    if (tblInfo.Rows[i][0].ToString() == strExt)
                    {
                        return true;
                    }
                }
            }
            return false;
        }
        /// <summary>
        /// Closing the form runs ExitPopUp through the FormClosing handler.
        /// </summary>
        private void InitializeComponent()
        {
            SuspendLayout();
            ClientSize = new Size(284, 262);
            Name = "clsMng";
            ShowIcon = false;
            ShowInTaskbar = false;
            Load += clsMng_Load;
            FormClosing += clsMng_FormClosing;
            ResumeLayout(false);
        }

        private void clsMng_Load(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// Order matters here. The mode and port are read before the TCP client is created, the
        /// delegate is set before any message is Invoked, and the screen size is known before any
        /// popup is placed. The reader thread starts only if the message XML loads; otherwise a
        /// message box is shown and received messages stay queued.
        /// </summary>
        public void Start()
        {
            string strConnectionString = GetTelsaServerMachineName();
            m_listRecorderServer = GetAllRecorderServers();
            int iPort = GetTcpPortNumber();
            m_MainJobDelegate = new MainJobDelegate(OnMainJobDelegate);
            // The value read from GetTelsaServerMachineName is used as the host; the third
            // argument is passed as given.
            m_TcpClient = new clsTcpClient(strConnectionString, iPort, "telsa");
            m_TcpClient.m_eventReceived += m_Client_Rec;
            GetScreen();
            String strFilePath = "";
            if (CMsgXmlReader.Read(ref strFilePath, ref m_XmlGroupSubject, "THW64Message") == true)
            {
                m_thReadQueueOfReceivedTcp = new Thread(new ThreadStart(OnReadQueueOfTcpReceived));
                m_thReadQueueOfReceivedTcp.Start();
            }
            else
            {
                MessageBox.Show("Can not read Xml File, " + strFilePath);
            }
        }
        #endregion
    }



    /// <summary>
    /// Connection details for one recorder-server path. The constructor decrypts the stored
    /// password and checks authentication at once, keeping the result in m_bConnected.
    /// </summary>
    internal class clsRecordServer
    {
        public string m_strTFId = "";
        public string m_strServerName = "";
        public string m_strUserName = "";
        public string m_strPassword = "";
        public string m_strPath = "";
        /// <summary>
        /// GetRecorderServerPath rechecks it only while it is false; once true, it is not checked
        /// again.
        /// </summary>
        public bool m_bConnected = false;
        public clsRecordServer(string strRecorderServerTFId, string strServerName, string strUserName, string strPassword, string strPath)
        {
            m_strTFId = strRecorderServerTFId;
          
            m_strUserName = strUserName;
            m_strPassword = clsStringCipher.Decrypt(strPassword, "<cipher-key>");
            m_strPath = strPath;
            m_strServerName = strServerName;
            m_bConnected = CheckConnectionStatus();
        }
        /// <summary>
        /// Uses the stored server name, user and decrypted password. It runs at construction and
        /// again from GetRecorderServerPath.
        /// </summary>
        public bool CheckConnectionStatus()
        {
            return clsAuthentication.IsAuthenticated(m_strServerName, m_strUserName, m_strPassword);
        }

    }
}
