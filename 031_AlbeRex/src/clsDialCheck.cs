/*
 * Runs a dial test over the channels of one card for a controlling client. The constructor opens a
 * TCP server on port 3027 and reads a "recorder cardnumber" setting; when it splits into two
 * parts, it connects a TCP client to that recorder on port 2001 and starts a thread that requests
 * the card structure every two seconds. The thread stops once a reply with subject code 1 supplies
 * the channel count. An "ext|number" message on the server runs MakeCall inside the server's
 * receive handler. MakeCall steps the shared m_eState field per channel; hook replies from the
 * recorder (code 31) and an "EndCall" message write the same field, so the loop reacts to them
 * between its steps. Every step is logged and echoed to the requesting client.
 */
using MSIEncryption;
using MSILog;
using BRIREVEL;
using DraleDor;
using System;
using System.Runtime.CompilerServices;
using System.Threading;
using static AlbeRex.clsSetting_TFXmlSetting.JobTypeModel;

namespace AlbeRex
{
    class clsDialCheck
    {
        #region Private enum
        /// <summary>
        /// Per-channel scenario states driven by MakeCall: Init leads to SendHookStatus, which
        /// becomes OnHook or NoOnHook from the recorder's reply; OnHook leads to CallNumber and
        /// then EndCall.
        /// </summary>
        private enum eSenarioState
        {
            Init = 0,
            SendHookStatus = 1,
            OnHook = 2,
            NoOnHook = 3,
            CallNumber = 4,
            HookFlash = 5,
            EndCall = 6
        }
        #endregion

        #region Private field
        private clsTcpServer m_tcpServer;
        private clsTcpClient m_tcpClient;

        private clsSetting_TFGeneralSetting m_gSetting;

        /// <summary>
        /// Line access digits that are put in front of every dialed number, joined by a comma.
        /// </summary>
        private string m_strLineAccessDial = "";
        private string m_strRecorderName = "";
        private ulong m_lCardJumper = 0;
        /// <summary>
        /// Set from the card structure reply; while it is 0, MakeCall does nothing.
        /// </summary>
        private int m_iChannelCount = 0;

        /// <summary>
        /// Shared state read by MakeCall's loop and written by both receive handlers and by
        /// MakeCall itself.
        /// </summary>
        private eSenarioState m_eState = eSenarioState.Init;
        /// <summary>
        /// Keeps RequestCardStruct resending; cleared by the first card structure reply.
        /// </summary>
        private bool m_bCardStructSend = true;
        #endregion


        public clsDialCheck(string strConnection)
        {
            clsMain.m_LogMng.AddReportLog("Start DialCheck thread", MSILog.CCommon.eReportServerity.Normal, MSILog.CCommon.eReportType.Task);
            // Listening port for the controlling client that sends "ext|number" and "EndCall"
            // messages and receives progress text.
            m_tcpServer = new clsTcpServer(3027);
            m_tcpServer.m_eventReceived += M_tcpServer_m_eventReceived;

            m_gSetting = new clsSetting_TFGeneralSetting(strConnection);

            String strCardNumber = m_gSetting.ReadDialInfoCardNumber();
            clsMain.m_LogMng.AddReportLog("Card Number : " + strCardNumber, MSILog.CCommon.eReportServerity.Normal, MSILog.CCommon.eReportType.Task);
            // The setting is expected as "<recorder> <card number>" separated by one space; any
            // other number of parts leaves m_tcpClient null and the recorder name empty, so the
            // request thread exits at once and MakeCall skips every request.
            String[] strCardNumberSplit = strCardNumber.Split(' ');
            if (strCardNumberSplit.Length == 2)
            {
                m_strRecorderName = strCardNumberSplit[0];
                m_tcpClient = new clsTcpClient(m_strRecorderName, 2001, "telsa", false);
                m_tcpClient.m_eventReceived += M_tcpClient_m_eventReceived;
                m_lCardJumper = LanriLio.CGeneral.ConvertToUInt64(strCardNumberSplit[1]);
            }
            m_strLineAccessDial = m_gSetting.ReadDialInfoLineAccess();

            // Started last so that m_tcpClient and m_lCardJumper are already set when the thread
            // first reads them.
            Thread RequestCardStruct = new Thread(this.RequestCardStruct);
            RequestCardStruct.Start();
        }

        /// <summary>
        /// Sends a card structure request every 2000 ms until the reply handler clears
        /// m_bCardStructSend; with no recorder client it returns immediately.
        /// </summary>
        private void RequestCardStruct()
        {
            while (m_bCardStructSend && m_tcpClient != null)
            {
                m_tcpClient.SendMsg(CSharedCommand.CreateSendCardStructPacket(m_lCardJumper));
                clsMain.m_LogMng.AddReportLog("Send CardStruct Packet", MSILog.CCommon.eReportServerity.Normal, MSILog.CCommon.eReportType.Task);
                Thread.Sleep(2000);
            }
        }

        /// <summary>
        /// Parses recorder text into a CMsgPacket using the shared group/subject list and acts only
        /// on valid packets with subject codes 1 and 31.
        /// </summary>
        private void M_tcpClient_m_eventReceived(string strMsg)
        {
            if (strMsg.Length > 0)
            {
                LanriLio.CMsgPacket msgPacket = new LanriLio.CMsgPacket(
                    clsMain.m_LogMng,
                    LanriLio.CMsgPacket.eTypeProject.General,
                    LanriLio.CMsgPacket.eTypeProject.General,
                    clsMain.m_XmlGroupSubject.GroupList,
                    strMsg,
                    true);

                if (msgPacket.m_bValid)
                {

                    if (msgPacket.m_Subject.Code == 1)
                    {
                        clsMain.m_LogMng.AddReportLog("Reveived CardStruct Packet", MSILog.CCommon.eReportServerity.Normal, MSILog.CCommon.eReportType.Task);
                        // The second data item carries the channel count; Convert.ToInt32 throws
                        // on non-numeric text, and the exception leaves this handler before the
                        // request flag is cleared.
                        m_iChannelCount = Convert.ToInt32(msgPacket.m_listData[1].m_strValue);
                        m_bCardStructSend = false;
                    }
                    //Hook
                    else if(msgPacket.m_Subject.Code == 31)
                    {
                        clsMain.m_LogMng.AddReportLog("Received Hook Packet", MSILog.CCommon.eReportServerity.Normal, MSILog.CCommon.eReportType.Task);
                        // A first data value of exactly "106" means on hook, and any other value
                        // means not on hook; either write ends the SendHookStatus wait in
                        // MakeCall.
                        if (msgPacket.m_listData[0].m_strValue == "106")
                        {
                            m_eState = eSenarioState.OnHook;
                        }
                        else
                        {
                            m_eState = eSenarioState.NoOnHook;
                        }
                    }
                }
            }
        }



        /// <summary>
        /// Handles two message forms from the controlling client: the exact text "EndCall", or an
        /// extension and a number separated by one '|'.
        /// </summary>
        private void M_tcpServer_m_eventReceived(clsAcceptableClient c, string strMsg)
        {
            if (strMsg.Length > 0)
            {
                if (strMsg == "EndCall")
                {
                    m_eState = eSenarioState.EndCall;
                }
                else
                {
                    String[] strArray = strMsg.Split('|');
                    // For example, "201|5551234" gives extension "201" and number "5551234"; text
                    // with no '|' or with more than one is ignored.
                    if (strArray.Length == 2)
                    {
                        // Reset so that every request starts from the Init step, whatever state a
                        // previous run left behind.
                        m_eState = eSenarioState.Init;
                        String strExt = strArray[0];
                        String strCallNumber = strArray[1];
                        clsMain.m_LogMng.AddReportLog("Ext : " + strExt + ", Number : " + strCallNumber, MSILog.CCommon.eReportServerity.Normal, MSILog.CCommon.eReportType.Task);
                        MakeCall(strCallNumber, strExt, c);
                    }
                }
            }
        }


        /// <summary>
        /// Walks channels from 0 up to the channel count, running the state steps on one channel
        /// until it ends. A channel that is not on hook is reported as finished, and the next
        /// channel is tried. The first channel found on hook is taken off hook and dialed, flashed
        /// and transferred to the extension, then hung up, and the outer loop stops there. For
        /// example, with 4 channels, if channel 0 answers not on hook and channel 1 answers "106",
        /// the call goes out on channel 1 and channels 2 and 3 are never tried.
        /// </summary>
        private void MakeCall(String strCallNumber, String strExt, clsAcceptableClient c)
        {
            if (m_strRecorderName != "" && m_iChannelCount != 0)
            {
                bool bAllChannelEnd = true;
                // bAllChannelEnd is cleared only by EndCall, so the loop stops after the first
                // completed call.
                for (int i = 0; i < m_iChannelCount && bAllChannelEnd; i++)
                {
                    bool bChannelEnd = true;
                    // Counts hook enquiries for the current channel only; it restarts at 0 for
                    // each channel.
                    int iHookEnquiry = 0;
                    // Repeats the switch until the current channel reaches NoOnHook or EndCall;
                    // each pass handles the state as it stands at that moment.
                    while (bChannelEnd)
                    {
                        try
                        {
                            switch (m_eState)
                            {
                                case eSenarioState.Init:
                                    //Init result server
                                    clsMain.m_LogMng.AddReportLog(String.Format("Channel {0}, State : Init", i), MSILog.CCommon.eReportServerity.Normal, MSILog.CCommon.eReportType.Task);
                                    m_tcpServer.SendMsgToClient(c, String.Format("Channel {0}, State : Init",i));

                                    // Init only reports which channel is starting and moves on to
                                    // asking the recorder for its hook status.
                                    m_eState = eSenarioState.SendHookStatus;
                                    break;

                                case eSenarioState.NoOnHook:

                                    clsMain.m_LogMng.AddReportLog(String.Format("Channel {0}, State : NoOnhook", i), MSILog.CCommon.eReportServerity.Normal, MSILog.CCommon.eReportType.Task);
                                    m_tcpServer.SendMsgToClient(c, String.Format("Channel {0}, State : NoOnhook", i));
                                    clsMain.m_LogMng.AddReportLog(String.Format("Channel {0}, State : Finish", i), MSILog.CCommon.eReportServerity.Normal, MSILog.CCommon.eReportType.Task);
                                    m_tcpServer.SendMsgToClient(c, String.Format("Channel {0}, State : Finish", i));
                                    // Going back to Init makes the next channel start with its own
                                    // Init report and a fresh enquiry.
                                    m_eState = eSenarioState.Init;
                                    bChannelEnd = false;
                                    break;

                                case eSenarioState.OnHook:

                                    clsMain.m_LogMng.AddReportLog(String.Format("Channel {0}, State : OnHook", i), MSILog.CCommon.eReportServerity.Normal, MSILog.CCommon.eReportType.Task);
                                    m_tcpServer.SendMsgToClient(c, String.Format("Channel {0}, State : OnHook", i));
                                    //Stop Write
                                    String strPackToServer = CSharedCommand.CreateSendStopWritePacket(m_lCardJumper, i);
                                    // Recording on the channel is stopped before the off hook
                                    // command is sent, and a 1 s pause follows before dialing.
                                    m_tcpClient.SendMsg(strPackToServer);
                                    clsMain.m_LogMng.AddReportLog(String.Format("Channel {0}, State : OnHook > {1}", i, strPackToServer), MSILog.CCommon.eReportServerity.Normal, MSILog.CCommon.eReportType.Task);
                                    m_tcpServer.SendMsgToClient(c, String.Format("Channel {0}, State : OnHook > {1}", i, strPackToServer));

                                    //OffHook
                                    strPackToServer = CSharedCommand.CreateSendIvrOffHookPacket(m_lCardJumper, i);
                                    m_tcpClient.SendMsg(strPackToServer);
                                    clsMain.m_LogMng.AddReportLog(String.Format("Channel {0}, State : OnHook > {1}", i, strPackToServer), MSILog.CCommon.eReportServerity.Normal, MSILog.CCommon.eReportType.Task);
                                    m_tcpServer.SendMsgToClient(c, String.Format("Channel {0}, State : OnHook > {1}", i, strPackToServer));
                                    System.Threading.Thread.Sleep(1000);
                                    m_eState = eSenarioState.CallNumber;
                                    break;

                                case eSenarioState.CallNumber:

                                    String strPackToServerLog = "";
                                    //撥外線號碼
                                    strPackToServerLog = CSharedCommand.CreateSendDtmfPacket(m_lCardJumper, i, m_strLineAccessDial + "," + strCallNumber);
                                    m_tcpClient.SendMsg(strPackToServerLog);
                                    clsMain.m_LogMng.AddReportLog(String.Format("Channel {0}, State : CallNumber > {1}", i, strPackToServerLog), MSILog.CCommon.eReportServerity.Normal, MSILog.CCommon.eReportType.Task);
                                    m_tcpServer.SendMsgToClient(c, String.Format("Channel {0}, State : CallNumber > {1}", i, strPackToServerLog));
                                    // Waits 12 s after dialing before the hook flash that starts
                                    // the transfer.
                                    System.Threading.Thread.Sleep(12000);


                                    clsMain.m_LogMng.AddReportLog(String.Format("Channel {0}, State : HookFlash > Start", i), MSILog.CCommon.eReportServerity.Normal, MSILog.CCommon.eReportType.Task);
                                    m_tcpServer.SendMsgToClient(c, String.Format("Channel {0}, State : HookFlash > Start", i));
                                    // Hook flash, a 1 s pause, then the extension digits as DTMF
                                    // to transfer the outside call to that extension.
                                    strPackToServerLog = CSharedCommand.CreateSendIvrHookFlashPacket(m_lCardJumper, i);
                                    m_tcpClient.SendMsg(strPackToServerLog);
                                    clsMain.m_LogMng.AddReportLog(String.Format("Channel {0}, State : HookFlash > {1}", i, strPackToServerLog), MSILog.CCommon.eReportServerity.Normal, MSILog.CCommon.eReportType.Task);
                                    m_tcpServer.SendMsgToClient(c, String.Format("Channel {0}, State : HookFlash > {1}", i, strPackToServerLog));
                                    System.Threading.Thread.Sleep(1000);

                                    //轉接分機號碼，to Telephone
                                    strPackToServerLog = CSharedCommand.CreateSendDtmfPacket(m_lCardJumper, i, strExt);
                                    m_tcpClient.SendMsg(strPackToServerLog);
                                    clsMain.m_LogMng.AddReportLog(String.Format("Channel {0}, State : HookFlash (Connect to Ext) > {1}", i, strPackToServerLog), MSILog.CCommon.eReportServerity.Normal, MSILog.CCommon.eReportType.Task);
                                    m_tcpServer.SendMsgToClient(c, String.Format("Channel {0}, State : HookFlash (Connect to Ext) > {1}", i, strPackToServerLog));
                                    System.Threading.Thread.Sleep(1000);
                                    m_eState = eSenarioState.EndCall;
                                    break;

                                case eSenarioState.EndCall:

                                    // Reached after the transfer, or when an "EndCall" message has
                                    // set the state; it waits 1 s, then stops recording and puts
                                    // the channel on hook.
                                    System.Threading.Thread.Sleep(1000);
                                    //Stop Write
                                    strPackToServer = CSharedCommand.CreateSendStopWritePacket(m_lCardJumper, i);
                                    m_tcpClient.SendMsg(strPackToServer);
                                    clsMain.m_LogMng.AddReportLog(String.Format("Channel {0}, State : EndCall > {1}", i, strPackToServer), MSILog.CCommon.eReportServerity.Normal, MSILog.CCommon.eReportType.Task);
                                    m_tcpServer.SendMsgToClient(c, String.Format("Channel {0}, State : EndCall > {1}", i, strPackToServer));

                                    //OnHook
                                    strPackToServer = CSharedCommand.CreateSendIvrOnHookPacket(m_lCardJumper, i);
                                    m_tcpClient.SendMsg(strPackToServer);
                                    clsMain.m_LogMng.AddReportLog(String.Format("Channel {0}, State : EndCall > {1}", i, strPackToServer), MSILog.CCommon.eReportServerity.Normal, MSILog.CCommon.eReportType.Task);
                                    m_tcpServer.SendMsgToClient(c, String.Format("Channel {0}, State : EndCall > {1}", i, strPackToServer));
                                    bChannelEnd = false;
                                    // Clearing this flag as well ends the outer channel loop, so
                                    // no later channel is used for this request.
                                    bAllChannelEnd = false;

                                    break;
                                case eSenarioState.SendHookStatus:
                                    //Enquiry HookStatus
                                    String strPackToServerSendHookInterval = CSharedCommand.CreateSendHookStatusPacket(m_lCardJumper, i);
                                    // Asks the recorder for this channel's hook status; the answer
                                    // arrives through the client handler, which sets OnHook or
                                    // NoOnHook.
                                    m_tcpClient.SendMsg(strPackToServerSendHookInterval);
                                    clsMain.m_LogMng.AddReportLog(String.Format("Channel {0}, State : SendHookStatus > {1}", i, strPackToServerSendHookInterval), MSILog.CCommon.eReportServerity.Normal, MSILog.CCommon.eReportType.Task);
                                    m_tcpServer.SendMsgToClient(c, String.Format("Channel {0}, State : SendHookStatus > {1}", i, strPackToServerSendHookInterval));
                                    // The 1 s pause is the window in which a hook reply can change
                                    // m_eState before the next pass; with the enquiry limit below,
                                    // a silent channel is given up after about 5 s.
                                    System.Threading.Thread.Sleep(1000);
                                    // A channel whose hook state is not answered within 5 enquiries is taken as not on hook.
                                    if (++iHookEnquiry == 5 && m_eState == eSenarioState.SendHookStatus)
                                        m_eState = eSenarioState.NoOnHook;
                                    break;
                            }
                        }
                        catch (Exception ex)
                        {
                            // The exception is logged and echoed, and m_eState stays as it was, so
                            // the same step is run again on the next pass and may resend packets
                            // it had already sent.
                            clsMain.m_LogMng.AddExceptionLog(String.Format("Channel {0}, ex in MakeCall, {1}", i, ex.Message), MSILog.CCommon.eReportServerity.Normal, MSILog.CCommon.eReportType.Task);
                            m_tcpServer.SendMsgToClient(c, String.Format("Channel {0}, ex in MakeCall, {1}", i, ex.Message));
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Closes only the listening server; the recorder client and the card structure request
        /// thread are not touched here.
        /// </summary>
        public void Close()
        {
            m_tcpServer.CloseTcpConnection();
        }
    }
}
