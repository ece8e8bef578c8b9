/*
 * Routes protocol packets between the service, connected clients and hardware cards, and carries
 * out the service-side action that each packet's subject asks for. Packets enter through
 * SendToClient, SendToCard, ReceiveFromClient or ReceiveFromCard. A card or index value of 254
 * fans a packet out into one copy per matching device, buffer or channel; a concrete packet is
 * logged and passed to a Decode method chosen by its direction and question flag. The Decode
 * methods read flags from the subject's function lists to bridge, mirror, answer from the config
 * store, log, record or call RunSpecificFunction, which switches on the subject name. Partial card
 * packets of split or series subjects are combined in a lock-guarded static list, and watchdog
 * timers resend default packets for other card subjects that define one.
 */
using System;
using Generals.Models;
using System.Collections.Generic;
using System.Linq;
using LanriLio;
using BRIREVEL;
using System.Data;
using System.Timers;
using System.Globalization;
using GroupModel = LanriLio.CXmlStructure.GroupModel;
using SubjectModel = LanriLio.CXmlStructure.SubjectModel;
using ValidDataModel = LanriLio.CXmlStructure.ValidDataModel;
using ConditionalValidDataModel = LanriLio.CXmlStructure.ConditionalValidDataModel;
using ConstDataModel = LanriLio.CXmlStructure.ConstDataModel;


namespace WelneNex
{
    /// <summary>
    /// Every member is static, so the packet list, the watchdog timers, the shortcut manager and
    /// the stop-save timer are shared by all callers and threads in the process. No instance state
    /// is involved; callers use the class name directly.
    /// </summary>
    public class CPacketFunction
    {
        #region Var
        /// <summary>
        /// Holds the latest stored or combined packet for each key of subject code, device card
        /// jumper and index while split and series subjects are assembled. An entry stays until the
        /// next part for the same key replaces it or the Free subject removes it through
        /// FreeListPacketRecFromCard. Every read, add and remove goes through
        /// _LocklistPacketRecFromCard.
        /// </summary>
        private static List<clsPacketRecFromCard> m_listPacketRecFromCard = new List<clsPacketRecFromCard>(); //** 1399.03.31 : For Splitable subjects
        /// <summary>
        /// Pairs a received packet with the device it came from, so the merge lookups can match on
        /// that device's own card jumper rather than only on fields of the packet.
        /// </summary>
        private class clsPacketRecFromCard
        {
            public CMsgPacket m_Packet;
            public CDevice m_Device;

            public clsPacketRecFromCard(CDevice device, CMsgPacket packet)
            {
                m_Device = device;
                m_Packet = packet;
            }
        }

        /// <summary>
        /// Lock object for m_listPacketRecFromCard. Each lookup, removal and addition takes it on
        /// its own, so a find and the add that follows it are separate locked steps.
        /// </summary>
        private static readonly object _LocklistPacketRecFromCard = new object();
        //** 1398.06.25 : For Series subjects
        private static List<CWDTimer> m_listWDTimer = new List<CWDTimer>();

        //** 1398.07.13 : For full automatic conversation - VoiceMailBox
        private static List<CIVRVoiceMailBox> m_listVoiceMailBox = new List<CIVRVoiceMailBox>();

        //** 1399.08.16 : For full automatic conversation - AutomaticAnswering
        private static List<CIVRAutoAnswering> m_listAutoAnswering = new List<CIVRAutoAnswering>();

        //***1400.02.09 : For Shortcuts
        private static CShortcutMng m_SHMng = new CShortcutMng();
        #endregion
        #region Service_to_Client
        /// <summary>
        /// Sends a packet from the service to one client, or to every authenticated client when
        /// client is null. Invalid packets are dropped without any log. A 254 packet is expanded by
        /// CreatePacketListForAllIndex and each copy is sent through this same method; a concrete
        /// packet is logged, written, and, when it is not a question, handed to
        /// DecodeServiceSendToClientNonQuestion.
        /// </summary>
        public static void SendToClient(clsAcceptableClient client, CMsgPacket packet)
        {
            if (packet.m_bValid)
            {
                // Either field equal to 254 triggers the fan-out. For example, a Channel subject
                // with card 254 on two devices with four read voice channels each becomes eight
                // packets, one per device and channel, each sent by the recursive call below.
                if (packet.m_iIndexValue == 254u || packet.m_iCardJumper == 254u)
                {
                    // An index kind the expansion does not handle gives an empty list, so the
                    // packet then reaches no client at all.
                    List<CMsgPacket> packetList = CreatePacketListForAllIndex(packet);
                    for (int i = 0; i < packetList.Count; i++)
                    {
                        SendToClient(client, packetList[i]);
                    }
                }
                else
                {
                    // Per-index logging runs only while CMainControl.m_bAddLog is set; the report
                    // and SQL logs below are written in any case.
                    if (CMainControl.m_bAddLog) CLogPerIndex.AddLog(CLogPerIndex.eType.ServiceToClient, packet);
                    // A null client is the broadcast case; RunSpecificFunction, the watchdog tick
                    // and the decode paths pass null when a packet should reach every
                    // authenticated client.
                    if (client == null)
                    {
                        // Only the text form of the packet travels over TCP to clients; the binary
                        // form is used only in the logs.
                        CMainControl.m_TcpMessage.SendMsgToAllAuthenticationClient(packet.m_TextPacket);
                    }
                    else
                    {
                        CMainControl.m_TcpMessage.SendMsgToAuthenticationClient(client, packet.m_TextPacket);
                    }
                    // Both the binary form with its card in hex and the text form go to the report
                    // log before the SQL log records the packet as service-to-client.
                    CMainControl.AddReportLog("Service2Client - L2Msg - Card:" + CGeneral.ConvertToHex(packet.m_iCardJumper) + " | " + packet.m_strBinaryPacket, 1);
                    CMainControl.AddReportLog("Service2Client - L3Msg : " + packet.m_TextPacket, 1);
                    CMainControl.AddSqlLog(CSqlLog.EMainObject.Service, CSqlLog.EMainObject.Client, packet);
                    // Question packets sent to a client get no further decoding; only non-question
                    // ones may run a specific function or store their data in config.
                    if (packet.m_bIsQuestion == false)
                    {
                        DecodeServiceSendToClientNonQuestion(client, packet);
                    }
                }
            }
        }
        #endregion
        #region Service_to_Card
        /// <summary>
        /// Sends one packet to a card and returns the card write result; an invalid packet returns
        /// false and is not written. For a 254 packet the result is true only if every copy's send
        /// succeeds, and an expansion with no copies returns true. For a concrete packet the
        /// logging and matching Decode step run before WriteToCard, so mirrors or specific
        /// functions fire even when the write then fails.
        /// </summary>
        public static bool SendToCard(CDevice device, CMsgPacket packet)
        {
            if (packet.m_bValid)
            {
                if (packet.m_iIndexValue == 254u || packet.m_iCardJumper == 254u)
                {
                    bool bValidPacket = true;
                    List<CMsgPacket> packetList = CreatePacketListForAllIndex(packet);
                    for (int i = 0; i < packetList.Count; i++)
                    {
                        // The &= keeps sending every copy: one failed send does not stop the later
                        // ones, it only makes the final result false.
                        bValidPacket &= SendToCard(device, packetList[i]);
                    }
                    return bValidPacket;
                }
                else
                {
                    //static Device and Channel is out of Dispatching
                    if (CMainControl.m_bAddLog) CLogPerIndex.AddLog(CLogPerIndex.eType.ServiceToCard, packet);
                    // The log lines are written before decoding, so any packet the decode step
                    // sends appears in the log after this one even though it may reach its target
                    // first.
                    CMainControl.AddReportLog("Service2Card - L2Msg - Card:" + CGeneral.ConvertToHex(packet.m_iCardJumper) + " | " + packet.m_strBinaryPacket, 1);
                    CMainControl.AddReportLog("Service2Card - L3Msg : " + packet.m_TextPacket, 1);
                    CMainControl.AddSqlLog(CSqlLog.EMainObject.Service, CSqlLog.EMainObject.Card, packet);
                    // Question and non-question packets use separate decode methods, each keyed by
                    // its own function-list entry name.
                    if (packet.m_bIsQuestion)
                    {
                        DecodeServiceSendToCardQuestion(device, packet);
                    }
                    else
                    {
                        DecodeServiceSendToCardNonQuestion(device, packet);
                    }
                    // The card write happens after decoding, so packets sent by the decode step,
                    // such as a mirror to all clients, go out before this one.
                    return device.ControlCommandService.WriteToCard(packet);
                }
            }
            else return false;
        }

        /// <summary>
        /// Sends several packets to one card and writes all concrete ones in a single WriteToCard
        /// call at the end. Each valid packet is logged and decoded as the loop reaches it; an
        /// invalid packet is neither logged nor decoded but stays in the list that is written. When
        /// the loop meets the first 254 packet it splits the work into the packets before it, its
        /// expansion and the packets after it, and returns from inside the loop.
        /// </summary>
        public static bool SendToCard(CDevice device, List<CMsgPacket> listPacket)
        {
            List<List<CMsgPacket>> listPackets = new List<List<CMsgPacket>>();

            foreach (CMsgPacket packet in listPacket)
            {
                if (packet.m_bValid)
                {
                    // Only one 254 packet is handled per call: the prefix, the expansion and the
                    // rest are processed here and the method returns, so later 254 packets in the
                    // list are met again in the recursive call on the rest.
                    if (packet.m_iIndexValue == 254u || packet.m_iCardJumper == 254u)
                    {
                        bool bValidPacket = true;
                        // listPackets is local to this call and holds only this one expansion when
                        // the loop below runs, so listPackets.Count is 1 and each inner list
                        // carries a single expanded packet.
                        listPackets.Add(CreatePacketListForAllIndex(packet));
                        // iPos is the position of the 254 packet. The packets before it were
                        // already logged and decoded in earlier passes of the loop, so they are
                        // written directly with WriteToCard rather than through SendToCard again.
                        int iPos = listPacket.IndexOf(packet);
                        // When iPos is 0 there is no prefix to write. Example: for packets A, W, B
                        // where W has card 254, A is written here, each copy of W is sent next,
                        // and B goes through the recursive call below.
                        if (iPos > 0) bValidPacket &= device.ControlCommandService.WriteToCard(listPacket.GetRange(0, iPos));
                        for (int i = 0; i < listPackets[0].Count; i++)
                        {
                            List<CMsgPacket> list = new List<CMsgPacket>();
                            for (int j = 0; j < listPackets.Count; j++)
                            {
                                list.Add(listPackets[j][i]);
                            }
                            // Each one-packet list goes through this overload, so the copy is
                            // logged, decoded and written just as a concrete packet would be.
                            bValidPacket &= SendToCard(device, list);
                        }
                        // The packets after the 254 packet are sent recursively, so any 254
                        // entries among them are expanded in turn; when the 254 packet was last,
                        // nothing more is sent.
                        if (iPos + 1 < listPacket.Count) bValidPacket &= SendToCard(device, listPacket.GetRange(iPos + 1, listPacket.Count - iPos - 1));
                        // On this path the final WriteToCard below is not reached; the combined
                        // result of prefix, expansion and rest is returned instead.
                        return bValidPacket;
                    }
                    else
                    {
                        //static Device and Channel is out of Dispatching
                        if (CMainControl.m_bAddLog) CLogPerIndex.AddLog(CLogPerIndex.eType.ServiceToCard, packet);
                        CMainControl.AddReportLog("Service2Card - L2Msg - Card:" + CGeneral.ConvertToHex(packet.m_iCardJumper) + " | " + packet.m_strBinaryPacket, 1);
                        CMainControl.AddReportLog("Service2Card - L3Msg : " + packet.m_TextPacket, 1);
                        CMainControl.AddSqlLog(CSqlLog.EMainObject.Service, CSqlLog.EMainObject.Card, packet);
                        if (packet.m_bIsQuestion)
                        {
                            DecodeServiceSendToCardQuestion(device, packet);
                        }
                        else
                        {
                            DecodeServiceSendToCardNonQuestion(device, packet);
                        }

                    }
                }
            }

            // Reached only when no valid 254 packet was found, so the whole list, including any
            // invalid packets, goes to the card in one write and its result is returned.
            return device.ControlCommandService.WriteToCard(listPacket);
        }
        #endregion
        #region Any_to_Service
        /// <summary>
        /// Entry point for packets coming from a client for a given device. Invalid packets are
        /// ignored, a 254 packet is expanded and each copy comes back through this method, and each
        /// concrete packet is logged and passed to the client question or non-question decoder,
        /// which decides whether it is bridged to the card, answered from config or handled by a
        /// specific function.
        /// </summary>
        public static void ReceiveFromClient(CDevice device, clsAcceptableClient client, CMsgPacket packet)
        {
            if (packet.m_bValid)
            {
                // The expanded copies keep the same client and device arguments, so a reply from
                // any copy goes to the same client.
                if (packet.m_iIndexValue == 254u || packet.m_iCardJumper == 254u)
                {
                    List<CMsgPacket> packetList = CreatePacketListForAllIndex(packet);
                    for (int i = 0; i < packetList.Count; i++)
                    {
                        ReceiveFromClient(device, client, packetList[i]);
                    }
                }
                else
                {
                    if (CMainControl.m_bAddLog) CLogPerIndex.AddLog(CLogPerIndex.eType.ClientToService, packet);
                    CMainControl.AddReportLog("Client2Service - L2Msg - Card:" + CGeneral.ConvertToHex(packet.m_iCardJumper) + " | " + packet.m_strBinaryPacket, 1);
                    CMainControl.AddReportLog("Client2Service - L3Msg : " + packet.m_TextPacket, 1);
                    // The SQL log records the packet as client-to-service before any decoding, so
                    // it is logged even when no action follows.
                    CMainControl.AddSqlLog(CSqlLog.EMainObject.Client, CSqlLog.EMainObject.Service, packet);
                    if (packet.m_bIsQuestion)
                    {
                        DecodeServiceReceiveFromClientQuestion(client, device, packet);
                    }
                    else
                    {
                        DecodeServiceReceiveFromClientNonQuestion(client, device, packet);
                    }
                }
            }
        }

        /// <summary>
        /// Entry point for packets read from a card. bMustBeDecode is passed by reference into the
        /// split and series merge steps, which decide from it whether to decode, and the CMsgPacket
        /// merge constructor also receives it by reference, so its value after this call can differ
        /// from the one passed in. Other subjects restart or create a watchdog timer and are
        /// decoded at once.
        /// </summary>
        public static void ReceiveFromCard(CDevice device, CMsgPacket packet, ref bool bMustBeDecode)
        {
            if (packet.m_bValid)
            {
                if (packet.m_iIndexValue == 254u || packet.m_iCardJumper == 254u)
                {
                    List<CMsgPacket> packetList = CreatePacketListForAllIndex(packet);
                    for (int i = 0; i < packetList.Count; i++)
                    {
                        // Each expanded copy shares the same bMustBeDecode reference, so a change
                        // made while merging one copy carries over to the next.
                        ReceiveFromCard(device, packetList[i], ref bMustBeDecode);
                    }
                }
                else
                {
                    if (CMainControl.m_bAddLog) CLogPerIndex.AddLog(CLogPerIndex.eType.CardToService, packet);

                    // Splitable is tested before Series, so a subject flagged as both is merged
                    // the Splitable way. Both merge paths return early, so these subjects never
                    // reach the watchdog check.
                    if (packet.m_Subject.Splitable)
                    {
                        AddToPacketRecFromCardList_Splitable(device, packet, ref bMustBeDecode);
                        return;
                    }
                    else if (packet.m_Subject.Series)
                    {
                        AddToPacketRecFromCardList_Series(device, packet, ref bMustBeDecode);
                        return;
                    }
                    else
                    {
                        // The watchdog is restarted before decoding, so the timer counts from the
                        // arrival of a real packet of this subject, card and index.
                        CheckWatchDogTimer(device, packet);
                        DecodePacketReceiveFromCard(device, packet);
                    }
                }
            }

        }

        /// <summary>
        /// Logs a card packet and hands it to the question or non-question card decoder. The
        /// validity check here also covers the combined packets built by the merge paths, which
        /// ReceiveFromCard never checked.
        /// </summary>
        private static void DecodePacketReceiveFromCard(CDevice device, CMsgPacket packet)
        {
            CMainControl.AddReportLog("Card2Service - L2Msg - Card:" + CGeneral.ConvertToHex(packet.m_iCardJumper) + " | " + packet.m_strBinaryPacket, 1);
            CMainControl.AddReportLog("Card2Service - L3Msg : " + packet.m_TextPacket, 1);
            CMainControl.AddSqlLog(CSqlLog.EMainObject.Card, CSqlLog.EMainObject.Service, packet);
            // Logging happens before the validity check, so an invalid combined packet is still
            // logged but not decoded.
            if (packet.m_bValid)
            {
                if (packet.m_bIsQuestion)
                {
                    DecodeServiceReceiveFromCardQuestion(device, packet);
                }
                else
                {
                    DecodeServiceReceiveFromCardNonQuestion(device, packet);
                }
            }


        }
        #endregion
        #region Decode
        /// <summary>
        /// Runs every action the subject enables for unsolicited card packets, in a fixed order:
        /// broadcast to all clients, store in config, write to the log, add to the device's call
        /// record, run the specific function, then echo back to the card. Each test scans
        /// ServiceReceiveFunctionsList for an entry named Card_to_Service_NonQuestion with that
        /// flag, so several actions can fire for one packet.
        /// </summary>
        private static void DecodeServiceReceiveFromCardNonQuestion(CDevice device, CMsgPacket packet)
        {
            if (packet.m_Subject.ServiceReceiveFunctionsList.Any(d => d.Name == "Card_to_Service_NonQuestion" && d.BridgeToClientByService))
            {
                // The broadcast happens before the config write, so clients receive the packet
                // even if a later step throws.
                SendToClient(null, packet);
            }
            if (packet.m_Subject.ServiceReceiveFunctionsList.Any(d => d.Name == "Card_to_Service_NonQuestion" && d.ToConfigFileByService))
            {
                // The data is stored under subject name, card and index, so a later question for
                // the same key can be answered from config.
                WriteToConfigFile(packet.m_Subject.Name, packet.m_iCardJumper, packet.m_iIndexValue, packet.m_listData, MustSqlConfigUpdate(packet));
            }
            if (packet.m_Subject.ServiceReceiveFunctionsList.Any(d => d.Name == "Card_to_Service_NonQuestion" && d.ToLogFileByService))
            {
                // Both the binary and text forms are logged through the two-argument overload.
                AddToLogFile(packet.m_strBinaryPacket, packet.m_TextPacket);
            }
            if (packet.m_Subject.ServiceReceiveFunctionsList.Any(d => d.Name == "Card_to_Service_NonQuestion" && d.ToRecordStructByService))
            {
                // The record entry goes to the device that delivered the packet, under the
                // packet's index.
                AddToRecordStruct(device, packet.m_iIndexValue, packet.m_Subject.Name, packet.m_listData);
            }
            if (packet.m_Subject.ServiceReceiveFunctionsList.Any(d => d.Name == "Card_to_Service_NonQuestion" && d.RunSpecificFunctionByService))
            {
                // A null client is passed, so any reply from the specific function goes to every
                // authenticated client; device is passed so device-bound cases can act.
                RunSpecificFunction(null, device, false, packet.m_Subject.Name, packet.m_iCardJumper, packet.m_iIndexValue, packet.m_listData);
            }
            if (packet.m_Subject.ServiceReceiveFunctionsList.Any(d => d.Name == "Card_to_Service_NonQuestion" && d.MirrorToCard))
            {
                // The echo goes through SendToCard, which logs the packet again and runs the
                // service-to-card decoder for it, including any MirrorToClient configured there.
                SendToCard(device, packet);
            }
        }

        /// <summary>
        /// Handles questions asked by a card. With AnswerFromConfigFileByService the stored values
        /// for this subject, card and index are read, falling back to defaults, and a non-question
        /// answer with the same group, subject, card and index is sent back to the card. The other
        /// flags broadcast the question, log it or run the specific function with bIsQuestion set
        /// to true.
        /// </summary>
        private static void DecodeServiceReceiveFromCardQuestion(CDevice device, CMsgPacket packet)
        {
            if (packet.m_Subject.ServiceReceiveFunctionsList.Any(d => d.Name == "Card_to_Service_Question" && d.AnswerFromConfigFileByService))
            {
                List<CDataStructure> listConfigData = new List<CDataStructure>();
                ReadFromConfigFile(device, packet.m_Subject.Name, packet.m_iCardJumper, packet.m_iIndexValue, ref listConfigData, MustSqlConfigUpdate(packet));
                // The answer is sent only when the number of stored items equals the subject's
                // data definition count; for example, a subject with 3 data items and 2 stored
                // values gets no reply.
                if (packet.m_Subject.DataList.Count == listConfigData.Count)
                {
                    // The answer is built as a non-question, so it goes through the non-question
                    // decoder when SendToCard handles it.
                    CMsgPacket answerPacket = new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.ElriRix, CMsgPacket.eTypeProject.ElriRix, CMainControl.Mc._XmlGroupSubject.GroupList, packet.m_Group.Code.Value, packet.m_Subject.Code, packet.m_iCardJumper, packet.m_iIndexValue, false, listConfigData);
                    SendToCard(device, answerPacket);
                }
            }
            if (packet.m_Subject.ServiceReceiveFunctionsList.Any(d => d.Name == "Card_to_Service_Question" && d.BridgeToClientByService))
            {
                // The question is passed on to every authenticated client, so a client can see
                // what the card asked.
                SendToClient(null, packet);
            }
            if (packet.m_Subject.ServiceReceiveFunctionsList.Any(d => d.Name == "Card_to_Service_Question" && d.ToLogFileByService))
            {
                AddToLogFile(packet.m_strBinaryPacket, packet.m_TextPacket);
            }
            if (packet.m_Subject.ServiceReceiveFunctionsList.Any(d => d.Name == "Card_to_Service_Question" && d.RunSpecificFunctionByService))
            {
                // bIsQuestion is true here, which selects the question branch inside cases that
                // handle both forms, such as Time or ServiceDebug.
                RunSpecificFunction(null, device, true, packet.m_Subject.Name, packet.m_iCardJumper, packet.m_iIndexValue, packet.m_listData);
            }
        }

        /// <summary>
        /// Handles commands from a client. The order matters: the packet is bridged to the card
        /// before the specific function runs and before the config and record updates, so the card
        /// receives the command first. MirrorToClient then sends the packet again to every
        /// authenticated client.
        /// </summary>
        private static void DecodeServiceReceiveFromClientNonQuestion(clsAcceptableClient client, CDevice device, CMsgPacket packet)
        {
            if (packet.m_Subject.ServiceReceiveFunctionsList.Any(d => d.Name == "Client_to_Service_NonQuestion" && d.BridgeToCardByService))
            {
                // Bridging reuses SendToCard, so the packet is logged a second time as
                // service-to-card and passes through that direction's decoder before it is
                // written.
                SendToCard(device, packet);
            }
            if (packet.m_Subject.ServiceReceiveFunctionsList.Any(d => d.Name == "Client_to_Service_NonQuestion" && d.RunSpecificFunctionByService))
            {
                // The asking client is passed on, so replies built by the specific function go
                // back to that client rather than to all.
                RunSpecificFunction(client, device, false, packet.m_Subject.Name, packet.m_iCardJumper, packet.m_iIndexValue, packet.m_listData);
            }
            if (packet.m_Subject.ServiceReceiveFunctionsList.Any(d => d.Name == "Client_to_Service_NonQuestion" && d.ToConfigFileByService))
            {
                WriteToConfigFile(packet.m_Subject.Name, Convert.ToUInt64(packet.m_iCardJumper), packet.m_iIndexValue, packet.m_listData, MustSqlConfigUpdate(packet));
            }
            if (packet.m_Subject.ServiceReceiveFunctionsList.Any(d => d.Name == "Client_to_Service_NonQuestion" && d.ToRecordStructByService))
            {
                // The device passed in receives the record entry under the packet's index.
                AddToRecordStruct(device, packet.m_iIndexValue, packet.m_Subject.Name, packet.m_listData);
            }
            if (packet.m_Subject.ServiceReceiveFunctionsList.Any(d => d.Name == "Client_to_Service_NonQuestion" && d.ToLogFileByService))
            {
                // Client text is logged through the one-argument overload, which writes a dash in
                // place of a binary form.
                AddToLogFile(packet.m_TextPacket);
            }
            if (packet.m_Subject.ServiceReceiveFunctionsList.Any(d => d.Name == "Client_to_Service_NonQuestion" && d.MirrorToClient))
            {
                SendToClient(null, packet);
            }
        }

        /// <summary>
        /// Handles questions from a client. Bridging sends the question on to the card, whose reply
        /// comes back later through ReceiveFromCard; answering from config sends the reply only to
        /// the asking client, and the specific function then runs with bIsQuestion set to true.
        /// </summary>
        private static void DecodeServiceReceiveFromClientQuestion(clsAcceptableClient client, CDevice device, CMsgPacket packet)
        {
            if (packet.m_Subject.ServiceReceiveFunctionsList.Any(d => d.Name == "Client_to_Service_Question" && d.BridgeToCardByService))
            {
                SendToCard(device, packet);
            }
            if (packet.m_Subject.ServiceReceiveFunctionsList.Any(d => d.Name == "Client_to_Service_Question" && d.AnswerFromConfigFileByService))
            {
                List<CDataStructure> listConfigData = new List<CDataStructure>();
                ReadFromConfigFile(device, packet.m_Subject.Name, packet.m_iCardJumper, packet.m_iIndexValue, ref listConfigData, MustSqlConfigUpdate(packet));
                // As on the card side, a stored set whose item count differs from the subject
                // definition produces no answer.
                if (packet.m_Subject.DataList.Count == listConfigData.Count)
                {
                    CMsgPacket answerPacket = new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.ElriRix, CMsgPacket.eTypeProject.ElriRix, CMainControl.Mc._XmlGroupSubject.GroupList, packet.m_Group.Code.Value, packet.m_Subject.Code, packet.m_iCardJumper, packet.m_iIndexValue, false, listConfigData);
                    // The reply goes only to the client that asked, not to all clients.
                    SendToClient(client, answerPacket);
                }
            }
            if (packet.m_Subject.ServiceReceiveFunctionsList.Any(d => d.Name == "Client_to_Service_Question" && d.RunSpecificFunctionByService))
            {
                RunSpecificFunction(client, device, true, packet.m_Subject.Name, packet.m_iCardJumper, packet.m_iIndexValue, packet.m_listData);
            }
        }

        /// <summary>
        /// Runs after a non-question service-to-card packet is logged and before it is written: it
        /// can echo the packet to every client, log both its forms, or run the specific function
        /// for it.
        /// </summary>
        private static void DecodeServiceSendToCardNonQuestion(CDevice device, CMsgPacket packet)
        {
            if (packet.m_Subject.ServiceSendFunctionsList.Any(d => d.Name == "Service_to_Card_NonQuestion" && d.MirrorToClient))
            {
                // The mirror sends to all authenticated clients, so every client sees what the
                // service wrote to the card.
                SendToClient(null, packet);
            }
            if (packet.m_Subject.ServiceSendFunctionsList.Any(d => d.Name == "Service_to_Card_NonQuestion" && d.ToLogFileByService))
            {
                AddToLogFile(packet.m_strBinaryPacket, packet.m_TextPacket);
            }
            if (packet.m_Subject.ServiceSendFunctionsList.Any(d => d.Name == "Service_to_Card_NonQuestion" && d.RunSpecificFunctionByService))
            {
                RunSpecificFunction(null, device, false, packet.m_Subject.Name, packet.m_iCardJumper, packet.m_iIndexValue, packet.m_listData);
            }
        }

        /// <summary>
        /// For questions sent to a card, running the specific function is the only configured
        /// action.
        /// </summary>
        private static void DecodeServiceSendToCardQuestion(CDevice device, CMsgPacket packet)
        {
            if (packet.m_Subject.ServiceSendFunctionsList.Any(d => d.Name == "Service_to_Card_Question" && d.RunSpecificFunctionByService))
            {
                RunSpecificFunction(null, device, true, packet.m_Subject.Name, packet.m_iCardJumper, packet.m_iIndexValue, packet.m_listData);
            }
        }

        /// <summary>
        /// Runs for non-question packets sent to clients. device is null here, so cases of
        /// RunSpecificFunction that need a device only log that none was given; the config write
        /// stores the values sent out under the packet's subject, card and index.
        /// </summary>
        private static void DecodeServiceSendToClientNonQuestion(clsAcceptableClient client, CMsgPacket packet)
        {
            if (packet.m_Subject.ServiceSendFunctionsList.Any(d => d.Name == "Service_to_Client_NonQuestion" && d.RunSpecificFunctionByService))
            {
                RunSpecificFunction(client, null, false, packet.m_Subject.Name, packet.m_iCardJumper, packet.m_iIndexValue, packet.m_listData);
            }
            if (packet.m_Subject.ServiceSendFunctionsList.Any(d => d.Name == "Service_to_Client_NonQuestion" && d.ToConfigFileByService))
            {
                WriteToConfigFile(packet.m_Subject.Name, packet.m_iCardJumper, packet.m_iIndexValue, packet.m_listData, MustSqlConfigUpdate(packet));
            }
        }
        #endregion
        #region Private methods
        #region Common function

        /// <summary>
        /// Collects successive packets of a series subject for one card and index. The first packet
        /// is stored and decoded as it is when bMustBeDecode is set; each later one is combined
        /// with the stored packet by the CMsgPacket constructor that takes both packets, the result
        /// replaces the stored entry, and it is decoded if the constructor leaves bMustBeDecode
        /// true. Each new part is therefore combined with the result of the earlier ones until the
        /// entry is freed.
        /// </summary>
        private static void AddToPacketRecFromCardList_Series(CDevice device, CMsgPacket packet, ref bool bMustBeDecode)
        {
            clsPacketRecFromCard find;
            lock (_LocklistPacketRecFromCard)
            {
                // The key is subject code, the device's own card jumper and the packet index; the
                // card is taken from the device, not from the packet.
                find = m_listPacketRecFromCard.FirstOrDefault(d =>
                                 d.m_Packet.m_Subject.Code == packet.m_Subject.Code &&
                                 d.m_Device.DeviceInfo.CardJumper_UInt64 == device.DeviceInfo.CardJumper_UInt64 &&
                                 d.m_Packet.m_iIndexValue == packet.m_iIndexValue);
            }
            // No stored part yet: this packet becomes the base for later parts.
            if (find == null)
            {
                lock (_LocklistPacketRecFromCard)
                {
                    m_listPacketRecFromCard.Add(new clsPacketRecFromCard(device, packet));
                }
                // bMustBeDecode is still the caller's value here, since no combine has run.
                if (bMustBeDecode)
                {

                    DecodePacketReceiveFromCard(device, packet);
                }
            }
            else
            {
                lock (_LocklistPacketRecFromCard)
                {
                    // The stored entry is removed before the combined packet is added, so the key
                    // keeps one entry.
                    m_listPacketRecFromCard.Remove(find);
                }
                //Combine Binary Data *2
                CMsgPacket packetCombined = new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.ElriRix, CMsgPacket.eTypeProject.Service, find.m_Packet, packet, ref bMustBeDecode);
                lock (_LocklistPacketRecFromCard)
                {
                    m_listPacketRecFromCard.Add(new clsPacketRecFromCard(device, packetCombined));
                }
                if (bMustBeDecode)
                {
                    // The combined packet, not the new part, is decoded, so actions run on the
                    // full content gathered so far.
                    DecodePacketReceiveFromCard(device, packetCombined);
                }
            }
        }
        /// <summary>
        /// Uses the same keying, storing and replacing scheme as the series path, but the combine
        /// constructor receives the stored packet and only the raw binary list of the new part,
        /// m_listBinaryData, rather than the whole new packet.
        /// </summary>
        private static void AddToPacketRecFromCardList_Splitable(CDevice device, CMsgPacket packet, ref bool bMustBeDecode)
        {
            clsPacketRecFromCard find;
            lock (_LocklistPacketRecFromCard)
            {
                // Matching uses the same three fields as the series path, so split and series
                // subjects share one list without colliding unless their subject codes are equal.
                find = m_listPacketRecFromCard.FirstOrDefault(d =>
                                 d.m_Packet.m_Subject.Code == packet.m_Subject.Code &&
                                 d.m_Device.DeviceInfo.CardJumper_UInt64 == device.DeviceInfo.CardJumper_UInt64 &&
                                 d.m_Packet.m_iIndexValue == packet.m_iIndexValue);
            }
            if (find == null)
            {
                lock (_LocklistPacketRecFromCard)
                {
                    m_listPacketRecFromCard.Add(new clsPacketRecFromCard(device, packet));
                }
                if (bMustBeDecode)
                {
                    DecodePacketReceiveFromCard(device, packet);
                }
            }
            else
            {
                lock (_LocklistPacketRecFromCard)
                {
                    m_listPacketRecFromCard.Remove(find);
                }
                //Combine Binary Data *2
                CMsgPacket packetCombined = new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.ElriRix, CMsgPacket.eTypeProject.Service, find.m_Packet, packet.m_listBinaryData, ref bMustBeDecode);
                lock (_LocklistPacketRecFromCard)
                {
                    m_listPacketRecFromCard.Add(new clsPacketRecFromCard(device, packetCombined));
                }
                if (bMustBeDecode)
                {
                    // Only a combined packet the constructor marked for decoding is decoded;
                    // otherwise the parts keep waiting in the list.
                    DecodePacketReceiveFromCard(device, packetCombined);
                }
            }
        }

        /// <summary>
        /// Expands one packet into concrete copies according to its subject's index kind. For every
        /// kind except Card, card 254 walks all devices and any other card value uses only the
        /// device with that jumper, giving an empty list when no device matches. Each copy keeps
        /// the group, subject, question flag and data and takes a device jumper plus one buffer or
        /// channel index. An index kind not named here also yields an empty list, so callers then
        /// send nothing.
        /// </summary>
        private static List<CMsgPacket> CreatePacketListForAllIndex(CMsgPacket packet)
        {
            List<CMsgPacket> list = new List<CMsgPacket>();
            switch (packet.m_Subject.Index.Name)
            {
                // RdBuffer gives one copy per read buffer, using its BufferIndex. For example,
                // card 254 with two devices of 3 and 2 read buffers gives 5 packets.
                case "RdBuffer":
                    {
                        List<CDevice> deviceList = CMainControl.Mc.GetDeviceList();
                        // Only the card field is tested; when just the index is 254, the copies
                        // cover every read buffer of the named card.
                        if (packet.m_iCardJumper == 254u)
                        {
                            foreach (CDevice device in deviceList)
                            {
                                for (int i = 0; i < device.DeviceInfo.ReadBuffChList.Count; i++)
                                {
                                    // The copies are built from the global group list with the
                                    // original group and subject codes, so they decode against the
                                    // same subject definition.
                                    list.Add(new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.ElriRix, CMsgPacket.eTypeProject.ElriRix, CMainControl.Mc._XmlGroupSubject.GroupList, packet.m_Group.Code.Value, packet.m_Subject.Code, device.DeviceInfo.CardJumper_UInt64, device.DeviceInfo.ReadBuffChList[i].BufferIndex, packet.m_bIsQuestion, packet.m_listData));
                                }
                            }
                        }
                        else
                        {
                            // When no device has this jumper the list stays empty, so the packet
                            // reaches nothing.
                            CDevice device = deviceList.FirstOrDefault(d => d.DeviceInfo.CardJumper_UInt64 == packet.m_iCardJumper);
                            if (device != null)
                            {
                                for (int i = 0; i < device.DeviceInfo.ReadBuffChList.Count; i++)
                                {
                                    list.Add(new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.ElriRix, CMsgPacket.eTypeProject.ElriRix, CMainControl.Mc._XmlGroupSubject.GroupList, packet.m_Group.Code.Value, packet.m_Subject.Code, device.DeviceInfo.CardJumper_UInt64, device.DeviceInfo.ReadBuffChList[i].BufferIndex, packet.m_bIsQuestion, packet.m_listData));
                                }
                            }
                        }
                        break;
                    }
                // WrBuffer works like RdBuffer but walks WriteBuffChannelList.
                case "WrBuffer":
                    {
                        List<CDevice> deviceList = CMainControl.Mc.GetDeviceList();
                        if (packet.m_iCardJumper == 254u)
                        {
                            foreach (CDevice device in deviceList)
                            {
                                for (int i = 0; i < device.DeviceInfo.WriteBuffChannelList.Count; i++)
                                {
                                    list.Add(new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.ElriRix, CMsgPacket.eTypeProject.ElriRix, CMainControl.Mc._XmlGroupSubject.GroupList, packet.m_Group.Code.Value, packet.m_Subject.Code, device.DeviceInfo.CardJumper_UInt64, device.DeviceInfo.WriteBuffChannelList[i].BufferIndex, packet.m_bIsQuestion, packet.m_listData));
                                }
                            }
                        }
                        else
                        {
                            CDevice device = deviceList.FirstOrDefault(d => d.DeviceInfo.CardJumper_UInt64 == packet.m_iCardJumper);
                            if (device != null)
                            {
                                for (int i = 0; i < device.DeviceInfo.WriteBuffChannelList.Count; i++)
                                {
                                    list.Add(new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.ElriRix, CMsgPacket.eTypeProject.ElriRix, CMainControl.Mc._XmlGroupSubject.GroupList, packet.m_Group.Code.Value, packet.m_Subject.Code, device.DeviceInfo.CardJumper_UInt64, device.DeviceInfo.WriteBuffChannelList[i].BufferIndex, packet.m_bIsQuestion, packet.m_listData));
                                }
                            }
                        }
                        break;
                    }
                // Card gives one copy per device with index -1, and the packet's own card value is
                // not examined, so even a named card expands to every device.
                case "Card":
                    {
                        List<CDevice> deviceList = CMainControl.Mc.GetDeviceList();
                        for (int i = 0; i < deviceList.Count; i++)
                        {
                            list.Add(new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.ElriRix, CMsgPacket.eTypeProject.ElriRix, CMainControl.Mc._XmlGroupSubject.GroupList, packet.m_Group.Code.Value, packet.m_Subject.Code, deviceList[i].DeviceInfo.CardJumper_UInt64, -1, packet.m_bIsQuestion, packet.m_listData));
                        }
                        break;
                    }
                // Channel walks the read voice channel list and uses each entry's ChannelIndex as
                // the index.
                case "Channel":
                    {
                        List<CDevice> deviceList = CMainControl.Mc.GetDeviceList();
                        if (packet.m_iCardJumper == 254u)
                        {
                            foreach (CDevice device in deviceList)
                            {
                                for (int i = 0; i < device.DeviceInfo.ReadVoiceChannelList.Count; i++)
                                {
                                    list.Add(new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.ElriRix, CMsgPacket.eTypeProject.ElriRix, CMainControl.Mc._XmlGroupSubject.GroupList, packet.m_Group.Code.Value, packet.m_Subject.Code, device.DeviceInfo.CardJumper_UInt64, device.DeviceInfo.ReadVoiceChannelList[i].ChannelIndex, packet.m_bIsQuestion, packet.m_listData));
                                }
                            }
                        }
                        else
                        {
                            CDevice device = deviceList.FirstOrDefault(d => d.DeviceInfo.CardJumper_UInt64 == packet.m_iCardJumper);

                            if (device != null)
                            {
                                for (int i = 0; i < device.DeviceInfo.ReadVoiceChannelList.Count; i++)
                                {
                                    list.Add(new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.ElriRix, CMsgPacket.eTypeProject.ElriRix, CMainControl.Mc._XmlGroupSubject.GroupList, packet.m_Group.Code.Value, packet.m_Subject.Code, device.DeviceInfo.CardJumper_UInt64, device.DeviceInfo.ReadVoiceChannelList[i].ChannelIndex, packet.m_bIsQuestion, packet.m_listData));
                                }
                            }

                        }
                        break;
                    }
                // WriteVoiceChannel walks the write voice channel list the same way.
                case "WriteVoiceChannel":
                    {
                        List<CDevice> deviceList = CMainControl.Mc.GetDeviceList();
                        if (packet.m_iCardJumper == 254u)
                        {
                            foreach (CDevice device in deviceList)
                            {
                                for (int i = 0; i < device.DeviceInfo.WriteVoiceChannelList.Count; i++)
                                {
                                    list.Add(new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.ElriRix, CMsgPacket.eTypeProject.ElriRix, CMainControl.Mc._XmlGroupSubject.GroupList, packet.m_Group.Code.Value, packet.m_Subject.Code, device.DeviceInfo.CardJumper_UInt64, device.DeviceInfo.WriteVoiceChannelList[i].ChannelIndex, packet.m_bIsQuestion, packet.m_listData));
                                }
                            }
                        }
                        else
                        {
                            CDevice device = deviceList.FirstOrDefault(d => d.DeviceInfo.CardJumper_UInt64 == packet.m_iCardJumper);

                            if (device != null)
                            {
                                for (int i = 0; i < device.DeviceInfo.WriteVoiceChannelList.Count; i++)
                                {
                                    list.Add(new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.ElriRix, CMsgPacket.eTypeProject.ElriRix, CMainControl.Mc._XmlGroupSubject.GroupList, packet.m_Group.Code.Value, packet.m_Subject.Code, device.DeviceInfo.CardJumper_UInt64, device.DeviceInfo.WriteVoiceChannelList[i].ChannelIndex, packet.m_bIsQuestion, packet.m_listData));
                                }
                            }
                        }
                        break;
                    }
                // ReadDataChannel walks the read data channel list.
                case "ReadDataChannel":
                    {
                        List<CDevice> deviceList = CMainControl.Mc.GetDeviceList();
                        if (packet.m_iCardJumper == 254u)
                        {
                            foreach (CDevice device in deviceList)
                            {
                                for (int i = 0; i < device.DeviceInfo.ReadDataChannelList.Count; i++)
                                {
                                    list.Add(new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.ElriRix, CMsgPacket.eTypeProject.ElriRix, CMainControl.Mc._XmlGroupSubject.GroupList, packet.m_Group.Code.Value, packet.m_Subject.Code, device.DeviceInfo.CardJumper_UInt64, device.DeviceInfo.ReadDataChannelList[i].ChannelIndex, packet.m_bIsQuestion, packet.m_listData));
                                }
                            }
                        }
                        else
                        {
                            CDevice device = deviceList.FirstOrDefault(d => d.DeviceInfo.CardJumper_UInt64 == packet.m_iCardJumper);

                            if (device != null)
                            {
                                for (int i = 0; i < device.DeviceInfo.ReadDataChannelList.Count; i++)
                                {
                                    list.Add(new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.ElriRix, CMsgPacket.eTypeProject.ElriRix, CMainControl.Mc._XmlGroupSubject.GroupList, packet.m_Group.Code.Value, packet.m_Subject.Code, device.DeviceInfo.CardJumper_UInt64, device.DeviceInfo.ReadDataChannelList[i].ChannelIndex, packet.m_bIsQuestion, packet.m_listData));
                                }
                            }

                        }
                        break;
                    }
                // WriteDataChannel walks the write data channel list.
                case "WriteDataChannel":
                    {
                        List<CDevice> deviceList = CMainControl.Mc.GetDeviceList();
                        if (packet.m_iCardJumper == 254u)
                        {
                            foreach (CDevice device in deviceList)
                            {
                                for (int i = 0; i < device.DeviceInfo.WriteDataChannelList.Count; i++)
                                {
                                    list.Add(new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.ElriRix, CMsgPacket.eTypeProject.ElriRix, CMainControl.Mc._XmlGroupSubject.GroupList, packet.m_Group.Code.Value, packet.m_Subject.Code, device.DeviceInfo.CardJumper_UInt64, device.DeviceInfo.WriteDataChannelList[i].ChannelIndex, packet.m_bIsQuestion, packet.m_listData));
                                }
                            }
                        }
                        else
                        {
                            CDevice device = deviceList.FirstOrDefault(d => d.DeviceInfo.CardJumper_UInt64 == packet.m_iCardJumper);

                            if (device != null)
                            {
                                for (int i = 0; i < device.DeviceInfo.WriteDataChannelList.Count; i++)
                                {
                                    list.Add(new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.ElriRix, CMsgPacket.eTypeProject.ElriRix, CMainControl.Mc._XmlGroupSubject.GroupList, packet.m_Group.Code.Value, packet.m_Subject.Code, device.DeviceInfo.CardJumper_UInt64, device.DeviceInfo.WriteDataChannelList[i].ChannelIndex, packet.m_bIsQuestion, packet.m_listData));
                                }
                            }

                        }
                        break;
                    }
            }
            return list;
        }

        /// <summary>
        /// Writes text and binary forms to the m_logDefinedInTF log with its own pair of level
        /// arguments, which differ from the text-only overload below.
        /// </summary>
        private static void AddToLogFile(String binaryMsg, String strMsg)
        {
            CMainControl.m_logDefinedInTF.AddReportLog("From Card : Text : " + strMsg + " , Binary : " + binaryMsg, 1, 4);
        }
        private static void AddToLogFile(String strMsg)
        {
            // The text-only form puts a dash where the binary form would be and spreads the entry
            // over three lines.
            CMainControl.m_logDefinedInTF.AddReportLog("From Card : " + Environment.NewLine + "Binary : -" + Environment.NewLine + "Text : " + strMsg, 1, 3);
        }

        /// <summary>
        /// Stores data items in CMainControl.config's XML store under subject name, card and index.
        /// Service-wide settings such as ExistedCards_Info, ServiceLog and DelayToStartDevices use
        /// card ulong.MaxValue and index -1 as their key.
        /// </summary>
        private static void WriteToConfigFile(string strSubjectName, ulong iCard, Int32 iIndex, List<CDataStructure> listConfigData, bool bUpdateInSql)
        {
            CMainControl.config.WriteToXml(strSubjectName, iCard, iIndex, listConfigData);
        }

        /// <summary>
        /// Fills listConfigData with the stored items for subject, card and index. When the store
        /// has no entry, it builds one item per data definition of the subject with this name in
        /// the m_GroupCode_NorvivexRecorder group, using the default value and a display mapping,
        /// and writes those defaults back, so later reads find them. If the group or subject is
        /// missing, the list is left as the failed read left it.
        /// </summary>
        private static void ReadFromConfigFile(CDevice device, string strSubjectName, ulong iCard, Int32 iIndex, ref List<CDataStructure> listConfigData, bool bUpdateinSql)
        {
            if (!CMainControl.config.ReadFromXml(strSubjectName, iCard, iIndex, ref listConfigData))
            {
                // The defaults always come from this one group, whatever group the original packet
                // belonged to.
                GroupModel groupModel = CMainControl.Mc._XmlGroupSubject.GroupList.FirstOrDefault(d => d.Code.Value == CTFConst.m_GroupCode_NorvivexRecorder);
                if (groupModel != null)
                {
                    SubjectModel subjectModel = groupModel.SubjectList.FirstOrDefault(d => d.Name == strSubjectName);
                    if (subjectModel != null)
                    {
                        // Items are appended in DataList order, so item i of the list lines up
                        // with data definition i, which the look-back at listConfigData[i - 1]
                        // below relies on.
                        for (int i = 0; i < subjectModel.DataList.Count; i++)
                        {
                            //1397.07.02
                            string strValueName = subjectModel.DataList[i].Name;
                            // A null default becomes an empty string so the lookups compare text
                            // rather than null.
                            string strDataDefaultValue = subjectModel.DataList[i].DefaultValue == null ? "" : subjectModel.DataList[i].DefaultValue;

                            // First try: the valid entry whose Value equals the default supplies
                            // its Name as the mapping.
                            ValidDataModel validDataModel = subjectModel.DataList[i].ValidDataList.FirstOrDefault(d => d.Value == strDataDefaultValue);

                            string strDefaultToMapping = "";
                            if (validDataModel != null)//** Find
                            {
                                strDefaultToMapping = validDataModel.Name;
                            }

                            //1397.07.02
                            if (i > 0 && validDataModel == null)
                            {
                                // Second try, only after the first item: the previous built item's
                                // m_strValueName selects a conditional valid list, where the
                                // default is matched by Name; on a hit the default is replaced by
                                // that entry's Value and its Name becomes the mapping, so one
                                // item's default can depend on the item before it.
                                CDataStructure preData = listConfigData[i - 1];
                                ConditionalValidDataModel conditionalValidDataModel = subjectModel.DataList[i].ConditionalValidDataList.FirstOrDefault(d => d.Name == preData.m_strValueName);
                                if (conditionalValidDataModel != null)
                                {
                                    validDataModel = conditionalValidDataModel.ValidDataList.FirstOrDefault(d => d.Name == strDataDefaultValue);
                                    if (validDataModel != null)
                                    {
                                        strDataDefaultValue = validDataModel.Value;
                                        strDefaultToMapping = validDataModel.Name;
                                    }
                                }
                            }

                            listConfigData.Add(new CDataStructure(strValueName, strDataDefaultValue, strDefaultToMapping));
                        }
                        // Writing the defaults back means the next read for this key takes the
                        // stored path and skips this building step.
                        WriteToConfigFile(strSubjectName, iCard, iIndex, listConfigData, bUpdateinSql);
                    }
                }
            }
        }

        /// <summary>
        /// Adds the subject name and data to the device's call record for the given index.
        /// </summary>
        private static void AddToRecordStruct(CDevice device, Int32 iIndex, string strSubjectName, List<CDataStructure> listData)
        {
            device.AddCallRecordStruct(iIndex, strSubjectName, listData);
        }

        /// <summary>
        /// Carries out the service-side action for a subject, chosen by name. Subject details
        /// always come from the m_GroupCode_NorvivexRecorder group, and dataCount is that subject's
        /// number of data items, which many cases require listData to match exactly before acting.
        /// Replies go to client, where null means every authenticated client, and card actions need
        /// device; device-bound cases given null log 'No specific device'. Any exception inside a
        /// case is caught at the end and logged, leaving the rest of that case undone.
        /// </summary>
        private static void RunSpecificFunction(clsAcceptableClient client, CDevice device, bool bIsQuestion, string strSubjectName, ulong iCardJumper, Int32 iIndex, List<CDataStructure> listData)
        {
            int iGroupCode = CTFConst.m_GroupCode_NorvivexRecorder;
            // dataCount is looked up by subject name inside this group, so a packet from another
            // group is still checked against the definition of the same-named subject here.
            int dataCount = CMsgPacket.GetDataCount(CMainControl.Mc._XmlGroupSubject.GroupList, iGroupCode, strSubjectName);
            GroupModel groupModel = CMainControl.Mc._XmlGroupSubject.GroupList.FirstOrDefault(d => d.Code.Value == iGroupCode);
            // Without the group there are no definitions to build replies from, so nothing runs
            // and nothing is logged.
            if (groupModel == null) return;

            // Thanks to the outer catch, a non-numeric item, a missing list element or a failed
            // mapping stops only this one call.
            try
            {
                switch (strSubjectName)
                {
                    case "InstallPath":
                        #region InstallPath
                        if (bIsQuestion)
                        {
                            CMainControl.AddReportLog("SpecificFunction : " + strSubjectName + "?", 1);
                            List<CDataStructure> listInstallPath = new List<CDataStructure>();
                            // The reply's only item is CGeneral.GetTarget(), the base folder that
                            // other cases prefix to the dxs and Xml paths.
                            listInstallPath.Add(CMsgPacket.CreateData(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMainControl.Mc._XmlGroupSubject.GroupList, groupModel.Name, strSubjectName, 0, CGeneral.GetTarget()));
                            // The reply is a non-question packet with subject code 49 for the same
                            // card and index as the request.
                            SendToClient(client, new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.ElriRix, CMsgPacket.eTypeProject.ElriRix, CMainControl.Mc._XmlGroupSubject.GroupList, iGroupCode, 49, iCardJumper, iIndex, false, listInstallPath));
                        }
                        #endregion
                        break;
                    case "About":
                        #region About
                        if (bIsQuestion)
                        {
                            CMainControl.AddReportLog("SpecificFunction : " + strSubjectName + "?", 1);
                            List<CDataStructure> listAbout = new List<CDataStructure>();
                            // Replies with a fixed numeric string as the single data item, under
                            // subject code 4.
                            listAbout.Add(CMsgPacket.CreateData(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMainControl.Mc._XmlGroupSubject.GroupList, groupModel.Name, strSubjectName, 0, 14000505.ToString()));
                            SendToClient(client, new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.ElriRix, CMsgPacket.eTypeProject.ElriRix, CMainControl.Mc._XmlGroupSubject.GroupList, iGroupCode, 4, iCardJumper, iIndex, false, listAbout));
                        }
                        #endregion
                        break;
                    case "SearchCards":
                        #region SearchCards
                        // The search runs only when the packet carries exactly the subject's data
                        // count; a question with another count does nothing.
                        if (listData.Count == dataCount)
                        {
                            CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);
                            CMainControl.Mc.SearchCards();
                        }
                        #endregion
                        break;
                    case "ServiceDebug":
                        #region ServiceDebug
                        if (bIsQuestion)
                        {
                            CMainControl.AddReportLog("SpecificFunction : " + strSubjectName + "?", 1);
                            List<CDataStructure> listPacketCounter = new List<CDataStructure>();
                            // A question returns the current m_iAddIOPackerCounterToRecordedFile
                            // value as text under subject code 71.
                            listPacketCounter.Add(CMsgPacket.CreateData(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMainControl.Mc._XmlGroupSubject.GroupList, groupModel.Name, strSubjectName, 0, CMainControl.m_iAddIOPackerCounterToRecordedFile.ToString()));
                            SendToClient(client, new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.ElriRix, CMsgPacket.eTypeProject.ElriRix, CMainControl.Mc._XmlGroupSubject.GroupList, iGroupCode, 71, iCardJumper, iIndex, false, listPacketCounter));
                        }
                        else
                        {
                            // A non-question with the full data count sets the counter from the
                            // first item; non-numeric text throws into the outer catch and leaves
                            // the counter unchanged.
                            if (listData.Count == dataCount)
                            {
                                CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);
                                //1399.06.17
                                CMainControl.m_iAddIOPackerCounterToRecordedFile = Convert.ToInt32(listData[0].m_strValue);
                            }
                        }
                        #endregion
                        break;
                    case "DelayToStartDevices":
                        #region DelayToStartDevices
                        if (listData.Count == dataCount)
                        {
                            CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);
                            // The received value is stored multiplied by 10, so 8 becomes 80;
                            // ReadDelayToStartDevices applies the same scaling to the stored
                            // setting.
                            CMainControl.m_iDelayToStartDevices = Convert.ToInt32(listData[0].m_strValue) * 10;
                        }
                        #endregion
                        break;
                    case "Cards":
                        #region Cards
                        // Sends one reply per device, each carrying that device's card jumper and
                        // voice channel count, but addressed with the request's card and index
                        // under subject code 6; with no devices, nothing is sent.
                        if (bIsQuestion)
                        {
                            CMainControl.AddReportLog("SpecificFunction : " + strSubjectName + "?", 1);
                            List<CDevice> devices = CMainControl.Mc.GetDeviceList();
                            for (int i = 0; i < devices.Count; i++)
                            {
                                List<CDataStructure> listInit = new List<CDataStructure>();
                                listInit.Add(CMsgPacket.CreateData(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMainControl.Mc._XmlGroupSubject.GroupList, groupModel.Name, strSubjectName, 0, devices[i].DeviceInfo.CardJumper_UInt64.ToString()));
                                listInit.Add(CMsgPacket.CreateData(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMainControl.Mc._XmlGroupSubject.GroupList, groupModel.Name, strSubjectName, 1, devices[i].DeviceInfo.ReadVoiceChannelCount.ToString()));
                                SendToClient(client, new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.ElriRix, CMsgPacket.eTypeProject.ElriRix, CMainControl.Mc._XmlGroupSubject.GroupList, iGroupCode, 6, iCardJumper, iIndex, false, listInit));
                            }
                        }
                        #endregion
                        break;
                    case "Time":
                        #region Time
                        if (bIsQuestion)
                        {
                            // Builds an 11-item time reply. Item 0 is a weekday code with Monday
                            // as 0 through Saturday as 5 and Sunday as 6; items 1 to 3 are the
                            // Gregorian year, month and day, items 4 to 6 the Persian year, month
                            // and day, items 7 to 9 hour, minute and second, and item 10 is 1 when
                            // TodayIsHoliday finds today marked.
                            PersianCalendar pc = new PersianCalendar();
                            CMainControl.AddReportLog("SpecificFunction : " + strSubjectName + "?", 1);
                            List<CDataStructure> listTime = new List<CDataStructure>();


                            #region switch
                            // PersianCalendar.GetDayOfWeek gives the standard DayOfWeek value, so
                            // this switch renumbers the week to start from Monday.
                            switch (pc.GetDayOfWeek(DateTime.Now))
                            {

                                case DayOfWeek.Sunday:
                                    listTime.Add(CMsgPacket.CreateData(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMainControl.Mc._XmlGroupSubject.GroupList, groupModel.Name, strSubjectName, 0, "6"));
                                    break;
                                case DayOfWeek.Monday:
                                    listTime.Add(CMsgPacket.CreateData(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMainControl.Mc._XmlGroupSubject.GroupList, groupModel.Name, strSubjectName, 0, "0"));
                                    break;
                                case DayOfWeek.Tuesday:
                                    listTime.Add(CMsgPacket.CreateData(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMainControl.Mc._XmlGroupSubject.GroupList, groupModel.Name, strSubjectName, 0, "1"));
                                    break;
                                case DayOfWeek.Wednesday:
                                    listTime.Add(CMsgPacket.CreateData(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMainControl.Mc._XmlGroupSubject.GroupList, groupModel.Name, strSubjectName, 0, "2"));
                                    break;
                                case DayOfWeek.Thursday:
                                    listTime.Add(CMsgPacket.CreateData(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMainControl.Mc._XmlGroupSubject.GroupList, groupModel.Name, strSubjectName, 0, "3"));
                                    break;
                                case DayOfWeek.Friday:
                                    listTime.Add(CMsgPacket.CreateData(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMainControl.Mc._XmlGroupSubject.GroupList, groupModel.Name, strSubjectName, 0, "4"));
                                    break;
                                case DayOfWeek.Saturday:
                                    listTime.Add(CMsgPacket.CreateData(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMainControl.Mc._XmlGroupSubject.GroupList, groupModel.Name, strSubjectName, 0, "5"));
                                    break;

                                default:
                                    listTime.Add(CMsgPacket.CreateData(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMainControl.Mc._XmlGroupSubject.GroupList, groupModel.Name, strSubjectName, 0, "0"));
                                    break;
                            }
                            #endregion

                            // The Gregorian parts come from DateTime.Now, while items 4 to 6 come
                            // from the Persian calendar for the same moment.
                            listTime.Add(CMsgPacket.CreateData(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMainControl.Mc._XmlGroupSubject.GroupList, groupModel.Name, strSubjectName, 1, System.DateTime.Now.Year.ToString()));
                            listTime.Add(CMsgPacket.CreateData(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMainControl.Mc._XmlGroupSubject.GroupList, groupModel.Name, strSubjectName, 2, System.DateTime.Now.Month.ToString()));
                            listTime.Add(CMsgPacket.CreateData(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMainControl.Mc._XmlGroupSubject.GroupList, groupModel.Name, strSubjectName, 3, System.DateTime.Now.Day.ToString()));
                            listTime.Add(CMsgPacket.CreateData(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMainControl.Mc._XmlGroupSubject.GroupList, groupModel.Name, strSubjectName, 4, pc.GetYear(DateTime.Now).ToString()));
                            listTime.Add(CMsgPacket.CreateData(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMainControl.Mc._XmlGroupSubject.GroupList, groupModel.Name, strSubjectName, 5, pc.GetMonth(DateTime.Now).ToString()));
                            listTime.Add(CMsgPacket.CreateData(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMainControl.Mc._XmlGroupSubject.GroupList, groupModel.Name, strSubjectName, 6, pc.GetDayOfMonth(DateTime.Now).ToString()));
                            listTime.Add(CMsgPacket.CreateData(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMainControl.Mc._XmlGroupSubject.GroupList, groupModel.Name, strSubjectName, 7, System.DateTime.Now.Hour.ToString()));
                            listTime.Add(CMsgPacket.CreateData(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMainControl.Mc._XmlGroupSubject.GroupList, groupModel.Name, strSubjectName, 8, System.DateTime.Now.Minute.ToString()));
                            listTime.Add(CMsgPacket.CreateData(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMainControl.Mc._XmlGroupSubject.GroupList, groupModel.Name, strSubjectName, 9, System.DateTime.Now.Second.ToString()));
                            //1399.03.14-2 : Add Holiday info to time packet!
                            listTime.Add(CMsgPacket.CreateData(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMainControl.Mc._XmlGroupSubject.GroupList, groupModel.Name, strSubjectName, 10, TodayIsHoliday() ? "1" : "0"));

                            // The same time packet goes to the client and to the card, each only
                            // when present, under subject code 5 with the request's card and
                            // index.
                            if (client != null) SendToClient(client, new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.ElriRix, CMsgPacket.eTypeProject.ElriRix, CMainControl.Mc._XmlGroupSubject.GroupList, iGroupCode, 5, iCardJumper, iIndex, false, listTime));
                            if (device != null) SendToCard(device, new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.ElriRix, CMsgPacket.eTypeProject.ElriRix, CMainControl.Mc._XmlGroupSubject.GroupList, iGroupCode, 5, iCardJumper, iIndex, false, listTime));
                        }
                        #endregion
                        break;
                    case "WrBuffStruct":
                        #region WrBuffStruct
                        // Passes the data and index to the device controller's WriteBuffStructJob;
                        // this case has no data-count check.
                        if (device != null)
                        {
                            CMainControl.Mc._deviceController.WriteBuffStructJob(device, listData, iIndex);
                            CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);
                        }
                        else
                        {
                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", No specific device", 1);
                        }
                        #endregion
                        break;
                    case "RdBuffStruct":
                        #region RdBuffStruct
                        if (device != null)
                        {
                            // Passes the data and index to ReadBuffStructJob; like WrBuffStruct it
                            // has no data-count check.
                            CMainControl.Mc._deviceController.ReadBuffStructJob(device, listData, iIndex);

                            CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);
                        }
                        else
                        {
                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", No specific device", 1);
                        }
                        #endregion
                        break;
                    case "AllChannelCount":
                        #region AllChannelCount
                        if (bIsQuestion)
                        {
                            CMainControl.AddReportLog("SpecificFunction : " + strSubjectName + "?", 1);
                            // Sums ReadVoiceChannelCount over all devices and replies under
                            // subject code 29; for example, cards with 8 and 16 channels give 24.
                            List<CDevice> devices = CMainControl.Mc.GetDeviceList();
                            int totalChannel = 0;
                            for (int i = 0; i < devices.Count; i++)
                            {
                                totalChannel += devices[i].DeviceInfo.ReadVoiceChannelCount;
                            }
                            List<CDataStructure> listData2 = new List<CDataStructure>();
                            listData2.Add(CMsgPacket.CreateData(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMainControl.Mc._XmlGroupSubject.GroupList, groupModel.Name, strSubjectName, 0, totalChannel.ToString()));
                            SendToClient(client, new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.ElriRix, CMsgPacket.eTypeProject.ElriRix, CMainControl.Mc._XmlGroupSubject.GroupList, iGroupCode, 29, iCardJumper, iIndex, false, listData2));
                        }
                        #endregion
                        break;
                    case "UsbInfo":
                        #region UsbInfo
                        // Only a question with a device produces a reply, carrying the device's
                        // pipe count and its UsbId under subject code 20; a non-question does
                        // nothing.
                        if (device != null)
                        {
                            if (bIsQuestion)
                            {
                                CMainControl.AddReportLog("SpecificFunction : " + strSubjectName + "?", 1);

                                List<CDataStructure> listUsbInfo = new List<CDataStructure>();
                                listUsbInfo.Add(CMsgPacket.CreateData(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMainControl.Mc._XmlGroupSubject.GroupList, groupModel.Name, strSubjectName, 0, device.GetPipeCount().ToString()));
                                listUsbInfo.Add(CMsgPacket.CreateData(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMainControl.Mc._XmlGroupSubject.GroupList, groupModel.Name, strSubjectName, 1, device.DeviceInfo.UsbId));

                                SendToClient(client, new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.ElriRix, CMsgPacket.eTypeProject.ElriRix, CMainControl.Mc._XmlGroupSubject.GroupList, iGroupCode, 20, iCardJumper, iIndex, false, listUsbInfo));
                            }
                        }
                        else
                        {
                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", No specific device", 1);
                        }

                        #endregion
                        break;
                    case "VOX_Adjust":
                        #region VOX_Adjust
                        if (device != null)
                        {
                            // The TCP stream port is 2500 plus card jumper times 100 plus index;
                            // for example, card 2, channel 3 gives 2703. ShowSignal uses the same
                            // base, and the data channel, buffer and ShowDC streams add their own
                            // offsets.
                            int iDumpPort = 2500 + device.DeviceInfo.CardJumper_Int * 100 + iIndex;
                            device.StartTcpVoiceChannel(iIndex, iDumpPort);
                            CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);
                        }
                        else
                        {
                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", No specific device", 1);
                        }

                        #endregion
                        break;
                    case "ShowSignal":
                        #region ShowSignal
                        // ShowSignal needs a device and exactly dataCount items; the first item 1
                        // starts and 0 stops the voice stream on the derived port, and any other
                        // value is logged.
                        if (device != null)
                        {
                            if (listData.Count == dataCount)
                            {
                                CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);
                                int iDumpPort = 2500 + device.DeviceInfo.CardJumper_Int * 100 + iIndex;
                                if (listData[0].m_strValue == "1")
                                {
                                    device.StartTcpVoiceChannel(iIndex, iDumpPort);
                                }
                                else if (listData[0].m_strValue == "0")
                                {
                                    device.StopTcpVoiceChannel(iIndex, iDumpPort);
                                }
                                else
                                {
                                    CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                                }
                            }
                            else
                            {
                                CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                            }

                        }
                        else
                        {
                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", No specific device", 1);
                        }
                        #endregion
                        break;
                    case "ShowSignalRdDataChannel":
                        #region ShowSignalRdDataChannel
                        if (device != null)
                        {
                            if (listData.Count == dataCount)
                            {
                                // Data channel streams add 64 to the base port; for example, card
                                // 2, channel 3 gives 2767.
                                int iDumpPort = 2500 + device.DeviceInfo.CardJumper_Int * 100 + iIndex + 64;
                                CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);
                                if (listData[0].m_strValue == "1")
                                {
                                    device.StartTcpDataChannel(iIndex, iDumpPort);
                                }
                                else if (listData[0].m_strValue == "0")
                                {
                                    device.StopTcpDataChannel(iIndex, iDumpPort);
                                }
                                else
                                {
                                    CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                                }
                            }
                        }
                        else
                        {
                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", No specific device", 1);
                        }
                        #endregion
                        break;
                    case "ShowSignalRdBuffer":
                        #region ShowSignalRdBuffer
                        if (device != null)
                        {
                            if (listData.Count == dataCount)
                            {
                                CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);
                                // Buffer streams add 2064 to the base port; for example, card 2,
                                // buffer 3 gives 4767.
                                int iDumpPort = 2500 + device.DeviceInfo.CardJumper_Int * 100 + iIndex + 2064;
                                if (listData[0].m_strValue == "1")
                                {
                                    device.StartTcpBuffer(iIndex, iDumpPort);
                                }
                                else if (listData[0].m_strValue == "0")
                                {
                                    device.StopTcpBuffer(iIndex, iDumpPort);
                                }
                                else
                                {
                                    CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                                }
                            }
                        }
                        else
                        {
                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", No specific device", 1);
                        }

                        #endregion
                        break;
                    case "ShowDC":
                        #region ShowDC
                        if (device != null)
                        {
                            if (listData.Count == dataCount)
                            {
                                // ShowDC adds 1064 to the base port, so card 2, index 3 gives
                                // 3767; the stream itself is opened for the read data channel
                                // found below, not for iIndex.
                                int iDumpPort = 2500 + device.DeviceInfo.CardJumper_Int * 100 + iIndex + 1064;
                                CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);

                                //Get DataChannel index
                                BuffChannelModel readBuffChannelModel = device.DeviceInfo.ReadBuffChList.FirstOrDefault(d => d.Information == 2);
                                if (readBuffChannelModel == null)
                                {
                                    CMainControl.AddErrorLog(String.Format("Msp Data is not defined for this card. {0}", device.DeviceInfo.CardJumper_UInt64), 1);
                                    return;
                                }
                                Int32 buffferIndex = readBuffChannelModel.BufferIndex;
                                // The buffer index is then used as a position in ReadBuffChList to
                                // get that entry's RealMapChannelId.
                                int inx = ConvertBufferIndexToReadDataChannelIndex(device, buffferIndex);

                                if (listData[0].m_strValue == "1")
                                {
                                    device.StartTcpDataChannel(inx, iDumpPort);
                                }
                                else if (listData[0].m_strValue == "0")
                                {
                                    device.StopTcpDataChannel(inx, iDumpPort);
                                }
                                else
                                {
                                    CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                                }
                            }
                        }
                        else
                        {
                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", No specific device", 1);
                        }

                        #endregion
                        break;
                    case "ShowSignalCardIO":
                        #region ShowSignalCardIO
                        if (device != null)
                        {
                            if (listData.Count == dataCount)
                            {
                                CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);
                                int iRdNumber = Convert.ToInt32(listData[0].m_strValue);
                                int iOnOff = Convert.ToInt32(listData[1].m_strValue);
                                // This port is 2500 times the read number plus the card jumper;
                                // for example, read 2 on card 1 gives 5001. Starting passes true
                                // as the third argument.
                                int iDumpPort = 2500 * iRdNumber + device.DeviceInfo.CardJumper_Int;
                                if (iOnOff == 1)
                                {
                                    device.StartTcpRd(iRdNumber, iDumpPort, true);
                                }
                                else if (iOnOff == 0)
                                {
                                    device.StopTcpRd(iRdNumber, iDumpPort);
                                }
                                else
                                {
                                    CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                                }
                            }
                        }
                        else
                        {
                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", No specific device", 1);
                        }
                        #endregion
                        break;
                    case "CardStruct":
                        #region CardStruct
                        if (device != null)
                        {
                            // Passes the data to the device controller's CardStructJob without
                            // checking the data count.
                            CMainControl.Mc._deviceController.CardStructJob(device, listData);
                            CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);

                        }
                        else
                        {
                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", No specific device", 1);
                        }

                        #endregion
                        break;
                    case "CardIO":
                        #region CardIO
                        if (device != null)
                        {
                            if (listData.Count == dataCount)
                            {
                                CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);
                                int iRdNumber = Convert.ToInt32(listData[0].m_strValue);
                                int iOnOff = Convert.ToInt32(listData[1].m_strValue);
                                // listData[0] selects the stream and listData[1] is on or off.
                                // Case 0 only checks that the on/off value is 0 or 1; cases 1 to 3
                                // start or stop that numbered read; 4 starts or stops write
                                // control; 5 starts or stops writing. Numbers above 5 do nothing
                                // and log nothing.
                                switch (iRdNumber)
                                {
                                    case 0:
                                        #region Reset
                                        if (iOnOff != 1 && iOnOff != 0)
                                        {
                                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                                        }
                                        #endregion
                                        break;
                                    case 1:
                                        #region RdVoice
                                        if (iOnOff == 1)
                                        {
                                            // StartIO is skipped when m_bStartIO already reports
                                            // it started; otherwise it is given the card jumpers
                                            // of every device in the controller before this read
                                            // starts.
                                            if (device.m_bStartIO == false) device.StartIO(CMainControl.Mc._deviceController._deviceList.Select(d => d.DeviceInfo.CardJumper_UInt64).ToList());
                                            device.StartRd(iRdNumber);
                                        }
                                        else if (iOnOff == 0)
                                        {
                                            device.StopRd(iRdNumber);
                                        }
                                        else
                                        {
                                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                                        }
                                        #endregion
                                        break;
                                    case 2:
                                        #region RdData
                                        if (iOnOff == 1)
                                        {
                                            if (device.m_bStartIO == false) device.StartIO(CMainControl.Mc._deviceController._deviceList.Select(d => d.DeviceInfo.CardJumper_UInt64).ToList());
                                            device.StartRd(iRdNumber);
                                        }
                                        else if (iOnOff == 0)
                                        {
                                            device.StopRd(iRdNumber);
                                        }
                                        else
                                        {
                                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                                        }
                                        #endregion
                                        break;
                                    case 3:
                                        #region RdBuffer
                                        if (iOnOff == 1)
                                        {
                                            if (device.m_bStartIO == false) device.StartIO(CMainControl.Mc._deviceController._deviceList.Select(d => d.DeviceInfo.CardJumper_UInt64).ToList());
                                            device.StartRd(iRdNumber);
                                        }
                                        else if (iOnOff == 0)
                                        {
                                            device.StopRd(iRdNumber);
                                        }
                                        else
                                        {
                                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                                        }
                                        #endregion
                                        break;
                                    case 4:
                                        #region WrControl
                                        if (iOnOff == 1)
                                        {
                                            // Write control also needs IO started first, with the
                                            // same list of all device jumpers.
                                            if (device.m_bStartIO == false) device.StartIO(CMainControl.Mc._deviceController._deviceList.Select(d => d.DeviceInfo.CardJumper_UInt64).ToList());
                                            device.StartWriteControl();
                                        }
                                        else if (iOnOff == 0)
                                        {
                                            device.StopWriteControl();
                                        }
                                        else
                                        {
                                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                                        }
                                        #endregion
                                        break;
                                    case 5:
                                        #region WrBuffer
                                        if (iOnOff == 1)
                                        {
                                            // Writing needs IO started in the same way before
                                            // StartWrite runs.
                                            if (device.m_bStartIO == false) device.StartIO(CMainControl.Mc._deviceController._deviceList.Select(d => d.DeviceInfo.CardJumper_UInt64).ToList());
                                            device.StartWrite();
                                        }
                                        else if (iOnOff == 0)
                                        {
                                            device.StopWrite();
                                        }
                                        else
                                        {
                                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                                        }
                                        #endregion
                                        break;
                                }

                            }
                        }
                        else
                        {
                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", No specific device", 1);
                        }

                        #endregion
                        break;
                    case "SaveCardIO":
                        #region SaveCardIO
                        if (device != null)
                        {
                            if (listData.Count == dataCount)
                            {
                                CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);
                                int iRdNumber = Convert.ToInt32(listData[0].m_strValue);
                                int iOnOff = Convert.ToInt32(listData[1].m_strValue);
                                // Same numbering as CardIO, but it toggles dump recording: 0 the
                                // read control dump, 1 to 3 the numbered read dumps, 4 the write
                                // control dump, 5 the write dump. No StartIO is done first.
                                switch (iRdNumber)
                                {
                                    case 0:
                                        #region Reset
                                        if (iOnOff == 1)
                                        {
                                            device.StartRdCtrlDump();
                                        }
                                        else if (iOnOff == 0)
                                        {
                                            device.StopRdCtrlDump();
                                        }
                                        else
                                        {
                                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                                        }
                                        #endregion
                                        break;
                                    case 1:
                                        #region RdVoice
                                        if (iOnOff == 1)
                                        {
                                            device.StartRdDump(iRdNumber);
                                        }
                                        else if (iOnOff == 0)
                                        {
                                            device.StopRdDump(iRdNumber);
                                        }
                                        else
                                        {
                                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                                        }
                                        #endregion
                                        break;
                                    case 2:
                                        #region RdData
                                        if (iOnOff == 1)
                                        {
                                            device.StartRdDump(iRdNumber);
                                        }
                                        else if (iOnOff == 0)
                                        {
                                            device.StopRdDump(iRdNumber);
                                        }
                                        else
                                        {
                                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                                        }
                                        #endregion
                                        break;
                                    case 3:
                                        #region RdBuffer
                                        if (iOnOff == 1)
                                        {
                                            device.StartRdDump(iRdNumber);
                                        }
                                        else if (iOnOff == 0)
                                        {
                                            device.StopRdDump(iRdNumber);
                                        }
                                        else
                                        {
                                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                                        }
                                        #endregion
                                        break;
                                    case 4:
                                        #region WrControl
                                        if (iOnOff == 1)
                                        {
                                            device.StartWrCtrlDump();
                                        }
                                        else if (iOnOff == 0)
                                        {
                                            device.StopWrCtrlDump();
                                        }
                                        else
                                        {
                                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                                        }
                                        #endregion
                                        break;
                                    case 5:
                                        #region WrBuffer
                                        if (iOnOff == 1)
                                        {
                                            device.StartWrDump();
                                        }
                                        else if (iOnOff == 0)
                                        {
                                            device.StopWrDump();
                                        }
                                        else
                                        {
                                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                                        }
                                        #endregion
                                        break;
                                }

                            }
                        }
                        else
                        {
                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", No specific device", 1);
                        }
                        #endregion
                        break;
                    case "RecordingFileName":
                        #region RecordingFileName
                        if (device != null)
                        {
                            if (bIsQuestion)
                            {
                                // Replies with the file name held in m_listFileRecording for this
                                // card and channel, or an empty name when none is held.
                                SendRecordingFileName(client, iCardJumper, iIndex);
                                CMainControl.AddReportLog("SpecificFunction : " + strSubjectName + "?", 1);
                            }
                        }
                        else
                        {
                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", No specific device", 1);
                        }
                        #endregion
                        break;
                    case "Save":
                        #region Save
                        // Controls channel recording by listData[0]: 1 starts, 0 stops and 2
                        // cancels, each only with the full data count. Starting and its follow-up
                        // messages sit inside their own try, so a failure there is logged as a
                        // save error and does not reach the outer catch.
                        CMainControl.AddReportLog("Save Ph1: " + strSubjectName, 1);
                        if (device != null)
                        {
                            if (listData.Count == dataCount)
                            {
                                CMainControl.AddReportLog("SpecificFunction: " + strSubjectName, 1);
                                if (listData[0].m_strValue == "1")
                                {
                                    CMainControl.AddReportLog("Save Ph2: " + strSubjectName, 1);
                                    try
                                    {
                                        CMainControl.AddReportLog("Darian - Start save", 1);
                                        // The file name record is added to m_listFileRecording
                                        // before recording starts, so SendRecordingFileName and
                                        // GetRecordingFileName below can already find the new
                                        // name.
                                        CFileNameInfo fileNameInfo = new CFileNameInfo(device.DeviceInfo.CardJumper_UInt64, iIndex);
                                        CMainControl.Mc.m_listFileRecording.Add(fileNameInfo);
                                        // Recording starts with the name the CFileNameInfo
                                        // produced, so the name sent to clients and the one used
                                        // for recording are the same.
                                        device.StartChannelRecording(iIndex,fileNameInfo.m_strFileName);

                                        //1398.07.13
                                        SendRecordingFileName(client, iCardJumper, iIndex);

                                        //1399.09.13
                                        List<CDataStructure> listTemp = new List<CDataStructure>();
                                        // The Info record gets the file name, this machine's name,
                                        // the card in hex and a one-based channel number; index 0
                                        // is stored as 1.
                                        listTemp.Add(new CDataStructure("FileName", GetRecordingFileName(iCardJumper, iIndex)));
                                        listTemp.Add(new CDataStructure("ServerName", Environment.MachineName));
                                        listTemp.Add(new CDataStructure("Card", CGeneral.ConvertToHex(iCardJumper)));
                                        listTemp.Add(new CDataStructure("Channel", (iIndex + 1).ToString()));
                                        AddToRecordStruct(device, iIndex, "Info", listTemp);

                                    }
                                    catch (Exception ex)
                                    {
                                        CMainControl.AddExceptionLog("error in save file: " + ex.Message, 1);

                                    }

                                }
                                else
                                {
                                    //1399.08.12 : 0 --> Stop, 2 --> Cancel
                                    if (listData[0].m_strValue == "0")
                                    {
                                        CMainControl.AddReportLog("Save Ph3: " + strSubjectName, 1);
                                        // Stopping removes the file record first, so a later
                                        // RecordingFileName question returns an empty name; a
                                        // missing record does not prevent the stop.
                                        CFileNameInfo foundFileNameInfo = CMainControl.Mc.m_listFileRecording.FirstOrDefault(d => d.m_iCardJumper == device.DeviceInfo.CardJumper_UInt64 && d.m_iChannelIndex == iIndex);
                                        if (foundFileNameInfo != null)
                                        {
                                            CMainControl.Mc.m_listFileRecording.Remove(foundFileNameInfo);
                                        }

                                        //1399.12.05 : Stop Voice NewFormat
                                        device.StopChannelRecording(iIndex);
                                    }
                                    else if (listData[0].m_strValue == "2")
                                    {
                                        // Cancel removes the record the same way but calls
                                        // RefuseChannelRecording instead of StopChannelRecording.
                                        CFileNameInfo foundFileNameInfo = CMainControl.Mc.m_listFileRecording.FirstOrDefault(d => d.m_iCardJumper == device.DeviceInfo.CardJumper_UInt64 && d.m_iChannelIndex == iIndex);
                                        if(foundFileNameInfo != null)
                                        {
                                            CMainControl.Mc.m_listFileRecording.Remove(foundFileNameInfo);
                                        }
                                        device.RefuseChannelRecording(iIndex);
                                    }
                                    else
                                    {
                                        CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                                    }

                                }

                            }
                            else
                            {
                                CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                            }

                        }
                        else
                        {
                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", No specific device", 1);
                        }
                        #endregion
                        break;

                    case "SaveDataChannel":
                        #region SaveDataChannel
                        // 1 starts and 0 stops recording of the data channel at iIndex; other
                        // values or counts are logged.
                        if (device != null)
                        {
                            if (listData.Count == dataCount)
                            {
                                CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);
                                if (listData[0].m_strValue == "1")
                                {
                                    device.StartDataChannelRecording(iIndex);
                                }
                                else if (listData[0].m_strValue == "0")
                                {
                                    device.StopDataChannelRecording(iIndex);
                                }
                                else
                                {
                                    CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                                }

                            }
                            else
                            {
                                CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                            }

                        }
                        else
                        {
                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", No specific device", 1);
                        }
                        #endregion
                        break;
                    case "SaveBuffer":
                        #region SaveBuffer
                        // 1 starts and 0 stops the dump of the buffer at iIndex; other values or
                        // counts are logged.
                        if (device != null)
                        {
                            if (listData.Count == dataCount)
                            {
                                CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);
                                if (listData[0].m_strValue == "1")
                                {
                                    device.StartBufferDump(iIndex);
                                }
                                else if (listData[0].m_strValue == "0")
                                {
                                    device.StopBufferDump(iIndex);
                                }
                                else
                                {
                                    CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                                }

                            }
                            else
                            {
                                CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                            }

                        }
                        else
                        {
                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", No specific device", 1);
                        }
                        #endregion
                        break;
                    case "WriteVoiceChannel":
                        #region WriteVoiceChannel
                        if (device != null)
                        {
                            if (listData.Count == dataCount)
                            {
                                // The buffer is the first write buffer with RealMapChannelMode 1
                                // whose RealMapChannelId equals iIndex. listData[0] is the
                                // command: 1 defines a job, 0 closes the job and 2 clears all jobs
                                // of that buffer.
                                int bufferIndex = ConvertWriteVoiceChannelIndexToBufferIndex(device, iIndex);

                                CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);
                                byte hex = 0;
                                string file = "";
                                if (listData[0].m_strValue == "1") //Start
                                {
                                    CWrite.CBufferJob.eMode mode = CWrite.CBufferJob.eMode.Hex;
                                    // listData[1] picks the mode by its value name. Once_File and
                                    // Repeat_File take listData[3] as the file unless that item's
                                    // value name is 'null' in any letter case; Hex takes a byte
                                    // from listData[2]; Inc sets Inc mode; Silence is Hex mode
                                    // with byte 0xD5. An unknown name leaves Hex mode with byte 0.
                                    switch (listData[1].m_strValueName)
                                    {
                                        case "Once_File":
                                            {
                                                mode = CWrite.CBufferJob.eMode.Once_File;
                                                if (listData[3].m_strValueName.ToLower() != "null")
                                                {
                                                    file = listData[3].m_strValue;
                                                }
                                            }
                                            break;
                                        case "Repeat_File":
                                            {
                                                mode = CWrite.CBufferJob.eMode.Repeat_File;
                                                if (listData[3].m_strValueName.ToLower() != "null")
                                                {
                                                    file = listData[3].m_strValue;
                                                }
                                            }
                                            break;
                                        case "Hex":
                                            {
                                                mode = CWrite.CBufferJob.eMode.Hex;
                                                string strHex = "";
                                                // Hex input may be 0x-prefixed hex or a decimal
                                                // number: '0x1F' gives 0x1F, while '213' is turned
                                                // into 'D5' and parsed back as 0xD5. Values above
                                                // 255 fail in byte.Parse and end in the outer catch.
                                                if (listData[2].m_strValue.ToLower().Contains("0x"))
                                                {
                                                    strHex = listData[2].m_strValue.Replace("0x", "");
                                                }
                                                else
                                                {
                                                    strHex = Convert.ToInt32(listData[2].m_strValue).ToString("X");
                                                }
                                                // The lower-case Replace also strips an upper-case
                                                // '0X' that the first Replace left, so '0X1F'
                                                // becomes '1f'.
                                                hex = byte.Parse(strHex.ToLower().Replace("0x", ""), System.Globalization.NumberStyles.HexNumber);
                                            }
                                            break;
                                        case "Inc":
                                            mode = CWrite.CBufferJob.eMode.Inc;
                                            break;
                                        case "Silence":
                                            mode = CWrite.CBufferJob.eMode.Hex;
                                            hex = 0xD5;
                                            break;
                                    }

                                    // DefineJob receives both the channel index and its mapped
                                    // buffer index, so later close and clear calls act on the
                                    // buffer.
                                    device.m_writeJob.DefineJob(CWrite.eWriteType.VoiceChannel, iIndex, bufferIndex, mode, hex, file, device);
                                }
                                else
                                {

                                    // Close and clear are given the mapped buffer index, not the
                                    // channel index.
                                    if (listData[0].m_strValue == "0") //Stop
                                    {
                                        //1397.11.27
                                        device.m_writeJob.CloseJob(bufferIndex);
                                    }
                                    else if (listData[0].m_strValue == "2") //Clear
                                    {
                                        // Clearing removes every job of that buffer, while close
                                        // above ends only the current one.
                                        device.m_writeJob.ClearJobs(bufferIndex);
                                    }
                                    else
                                    {
                                        CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                                    }
                                }
                            }
                            else
                            {
                                CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                            }

                        }
                        else
                        {
                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", No specific device", 1);
                        }
                        #endregion
                        break;
                    case "WriteDataChannel":
                        #region WriteDataChannel
                        if (device != null)
                        {
                            if (listData.Count == dataCount)
                            {
                                // Works like WriteVoiceChannel, but the buffer is the one with
                                // RealMapChannelMode 2 for this data channel, and only 1 (define)
                                // and 0 (close) are accepted.
                                int bufferIndex = ConvertWriteDataChannelIndexToBufferIndex(device, iIndex);

                                CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);
                                byte hex = 0;
                                string file = "";
                                if (listData[0].m_strValue == "1") //Start
                                {
                                    CWrite.CBufferJob.eMode mode = CWrite.CBufferJob.eMode.Hex;
                                    switch (listData[1].m_strValueName)
                                    {
                                        case "Once_File":
                                            {
                                                mode = CWrite.CBufferJob.eMode.Once_File;
                                                if (listData[3].m_strValueName.ToLower() != "null")
                                                {
                                                    file = listData[3].m_strValue;
                                                }
                                            }
                                            break;
                                        case "Repeat_File":
                                            {
                                                mode = CWrite.CBufferJob.eMode.Repeat_File;
                                                if (listData[3].m_strValueName.ToLower() != "null")
                                                {
                                                    file = listData[3].m_strValue;
                                                }
                                            }
                                            break;
                                        case "Hex":
                                            {
                                                mode = CWrite.CBufferJob.eMode.Hex;
                                                string strHex = "";
                                                if (listData[2].m_strValue.ToLower().Contains("0x"))
                                                {
                                                    strHex = listData[2].m_strValue.Replace("0x", "");
                                                }
                                                else
                                                {
                                                    strHex = Convert.ToInt32(listData[2].m_strValue).ToString("X");
                                                }
                                                hex = byte.Parse(strHex.ToLower().Replace("0x", ""), System.Globalization.NumberStyles.HexNumber);
                                            }
                                            break;
                                        case "Inc":
                                            mode = CWrite.CBufferJob.eMode.Inc;
                                            break;
                                        case "Silence":
                                            mode = CWrite.CBufferJob.eMode.Hex;
                                            hex = 0xD5;
                                            break;
                                    }

                                    // The job is marked as a data channel job, with the data
                                    // channel index and its buffer index.
                                    device.m_writeJob.DefineJob(CWrite.eWriteType.DataChannel, iIndex, bufferIndex, mode, hex, file, device);
                                }
                                else
                                {
                                    if (listData[0].m_strValue == "0") //Stop
                                    {
                                        //1397.11.27
                                        device.m_writeJob.CloseJob(bufferIndex);
                                    }
                                    else
                                    {
                                        CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                                    }
                                }
                            }
                            else
                            {
                                CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                            }

                        }
                        else
                        {
                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", No specific device", 1);
                        }
                        #endregion
                        break;
                    case "WriteBuffer":
                        #region WriteBuffer
                        if (device != null)
                        {
                            // Writes straight to a buffer, so iIndex is used as both index and
                            // buffer index; only 1 and 0 are accepted.
                            if (listData.Count == dataCount)
                            {
                                CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);
                                byte hex = 0;
                                string file = "";
                                if (listData[0].m_strValue == "1") //Start
                                {
                                    CWrite.CBufferJob.eMode mode = CWrite.CBufferJob.eMode.Hex;
                                    switch (listData[1].m_strValueName)
                                    {
                                        case "Once_File":
                                            {
                                                mode = CWrite.CBufferJob.eMode.Once_File;
                                                if (listData[3].m_strValueName.ToLower() != "null")
                                                {
                                                    file = listData[3].m_strValue;
                                                }
                                            }
                                            break;
                                        case "Repeat_File":
                                            {
                                                mode = CWrite.CBufferJob.eMode.Repeat_File;
                                                if (listData[3].m_strValueName.ToLower() != "null")
                                                {
                                                    file = listData[3].m_strValue;
                                                }
                                            }
                                            break;
                                        case "Hex":
                                            {
                                                mode = CWrite.CBufferJob.eMode.Hex;
                                                string strHex = "";
                                                // Here the value is read only as a decimal number,
                                                // so '213' becomes 'D5' and then 0xD5; 0x-prefixed
                                                // text fails in Convert.ToInt32 and ends in the
                                                // outer catch.
                                                strHex = Convert.ToInt32(listData[2].m_strValue).ToString("X");
                                                hex = byte.Parse(strHex.ToLower().Replace("0x", ""), System.Globalization.NumberStyles.HexNumber);
                                            }
                                            break;
                                        case "Inc":
                                            mode = CWrite.CBufferJob.eMode.Inc;
                                            break;
                                        case "Silence":
                                            mode = CWrite.CBufferJob.eMode.Hex;
                                            hex = 0xD5;
                                            break;
                                    }
                                    // The Buffer write type gets iIndex twice because no channel
                                    // mapping applies.
                                    device.m_writeJob.DefineJob(CWrite.eWriteType.Buffer, iIndex, iIndex, mode, hex, file, device);
                                }
                                else
                                {
                                    if (listData[0].m_strValue == "0") //Stop
                                    {
                                        //1397.11.27
                                        device.m_writeJob.CloseJob(iIndex);
                                    }

                                    else
                                    {
                                        CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                                    }
                                }

                            }
                            else
                            {
                                CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                            }

                        }
                        else
                        {
                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", No specific device", 1);
                        }
                        #endregion
                        break;
                    case "IncResult":
                        #region IncResult
                        if (device != null)
                        {
                            if (bIsQuestion)
                            {
                                CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);

                                // Only a question with a device calls GetIncStatus; non-question
                                // packets for this subject do nothing.
                                device.GetIncStatus(1, iIndex);
                            }

                        }
                        else
                        {
                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", No specific device", 1);
                        }
                        #endregion
                        break;
                    case "IncTest":
                        #region IncTest
                        if (device != null)
                        {
                            if (listData.Count == dataCount)
                            {
                                CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);
                                // 1 starts and 0 stops the Inc test on this index; other values or
                                // counts are logged.
                                if (listData[0].m_strValue == "1")
                                {
                                    device.StartIncTest(1, iIndex);
                                }
                                else if (listData[0].m_strValue == "0")
                                {
                                    device.StopIncTest(1, iIndex);
                                }
                                else
                                {
                                    CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                                }
                            }
                            else
                            {
                                CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                            }

                        }
                        else
                        {
                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", No specific device", 1);
                        }
                        #endregion
                        break;
                    case "ResetInc":
                        #region ResetInc
                        if (device != null)
                        {
                            if (listData.Count == dataCount)
                            {
                                CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);
                                // Any packet with the full data count resets Inc for this index;
                                // the item values are not read.
                                device.ResetInc(1, iIndex);
                            }
                            else
                            {
                                CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                            }

                        }
                        else
                        {
                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", No specific device", 1);
                        }
                        #endregion
                        break;
                    case "UsbError":
                        #region UsbError
                        // Reads six integers in the order read errors, read limit, write errors,
                        // card index, write limit, error types, and passes them to InitErrorValues
                        // in that method's own parameter order. The device is found by iCardJumper
                        // among all devices rather than taken from device. Any exception, such as
                        // a non-numeric item, is caught right here and nothing is logged.
                        try
                        {
                            if (listData.Count == dataCount)
                            {
                                CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);
                                Int32 DefaultReadErrors = Convert.ToInt32(listData[0].m_strValue);
                                Int32 DefaultReadLimitErrors = Convert.ToInt32(listData[1].m_strValue);
                                Int32 DefaultWriteErrors = Convert.ToInt32(listData[2].m_strValue);
                                Int32 iCardIndex = Convert.ToInt32(listData[3].m_strValue);
                                Int32 DefaultWriteLimitErrors = Convert.ToInt32(listData[4].m_strValue);
                                Int32 ErroTypes = Convert.ToInt32(listData[5].m_strValue);
                                CDevice foundDevice = CMainControl.Mc.GetDeviceList().FirstOrDefault(d => d.DeviceInfo.CardJumper_UInt64 == iCardJumper);
                                if (foundDevice != null)
                                {
                                    foundDevice.InitErrorValues(DefaultReadLimitErrors, DefaultWriteErrors, iCardIndex, ErroTypes, DefaultReadErrors, DefaultWriteLimitErrors);//1398.07.06
                                }

                            }
                            else
                            {
                                CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                            }
                        }
                        catch (Exception)
                        {

                        }
                        #endregion
                        break;
                    case "DtmfSetting":
                        #region DtmfSetting
                        if (listData.Count == dataCount)
                        {
                            CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);
                            try
                            {
                                Int16 OnTime = Convert.ToInt16(listData[0].m_strValue);
                                Int16 OffTime = Convert.ToInt16(listData[1].m_strValue);
                                Int16 High = Convert.ToInt16(listData[2].m_strValue);
                                Int16 Low = Convert.ToInt16(listData[3].m_strValue);
                                // The four values are on time, off time, high and low level; each
                                // must fit Int16 or the inner catch logs the message.
                                CDtmf.SetDtmfSetting(OnTime, OffTime, High, Low);
                            }
                            catch (Exception ex)
                            {
                                CMainControl.AddErrorLog("SpecificFunction: " + strSubjectName + ", data is not correct : " + ex.Message, 1);
                            }

                        }
                        else
                        {
                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                        }
                        #endregion
                        break;
                    case "DtmfSend":
                        #region DtmfSend
                        // Accepts at least dataCount items. Timing and levels come from the stored
                        // DtmfSetting at the service-wide key, with card ulong.MaxValue and index
                        // -1, and defaults are built there when nothing is stored yet.
                        if (listData.Count >= dataCount)
                        {
                            CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);
                            try
                            {
                                //** Get Settings param from xml
                                List<CDataStructure> listConfigData = new List<CDataStructure>();
                                ReadFromConfigFile(device, "DtmfSetting", ulong.MaxValue, -1, ref listConfigData, true);
                                Int16 OnTime = Convert.ToInt16(listConfigData[0].m_strValue);
                                Int16 OffTime = Convert.ToInt16(listConfigData[1].m_strValue);
                                Int16 High = Convert.ToInt16(listConfigData[2].m_strValue);
                                Int16 Low = Convert.ToInt16(listConfigData[3].m_strValue);

                                //** Send Packet 
                                int bufferIndex = ConvertWriteVoiceChannelIndexToBufferIndex(device, iIndex);

                                // Each item's first character is sent as one digit; for items '1',
                                // '2', '3', digits 1 and 2 use OffTime and 3 is sent below with
                                // OffTime + 50. An empty item throws and is logged by the inner
                                // catch.
                                for (int i = 0; i < listData.Count - 1; i++)
                                {
                                    string str = listData[i].m_strValue;
                                    CDtmf.SendDtmf(device, iIndex, bufferIndex, str[0], OnTime, OffTime, High, Low);
                                }

                                string str2 = listData[listData.Count - 1].m_strValue;
                                // The last digit gets 50 more off time than the others.
                                CDtmf.SendDtmf(device, iIndex, bufferIndex, str2[0], OnTime, OffTime + 50, High, Low);

                            }
                            catch (Exception ex)
                            {
                                CMainControl.AddErrorLog("SpecificFunction: " + strSubjectName + ", data is not correct : " + ex.Message, 1);
                            }

                        }
                        else
                        {
                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                        }
                        #endregion
                        break;
                    case "SoundBeep":
                        #region SoundBeep
                        if (listData.Count == dataCount)
                        {
                            CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);
                            if (listData[0].m_strValue == "1")
                            {
                                // 1 starts and 0 stops the beep; other values or counts are
                                // logged.
                                CSoundBeep.StartBeep();
                            }
                            else if (listData[0].m_strValue == "0")
                            {
                                CSoundBeep.StopBeep();
                            }
                            else
                            {
                                CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                            }
                        }
                        else
                        {
                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                        }
                        #endregion
                        break;
                    case "SQLConfig":
                        #region SQLConfig
                        if (listData.Count == dataCount)
                        {
                            CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);
                            // 0 clears the SQL store, 1 loads SQL into XML and 2 loads XML into
                            // SQL, all through CMainControl.config.
                            if (listData[0].m_strValue == "0")
                            {
                                CMainControl.config.ClearSql();
                            }
                            else if (listData[0].m_strValue == "1")
                            {
                                CMainControl.config.LoadSql2Xml();
                            }
                            else if (listData[0].m_strValue == "2")
                            {
                                CMainControl.config.LoadXml2Sql();
                            }
                            else
                            {
                                CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                            }

                        }
                        else
                        {
                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                        }
                        #endregion
                        break;
                    case "ServiceLog":
                        #region ServiceLog
                        if (listData.Count == dataCount)
                        {
                            CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);
                            // 1 sets and 0 clears the add-log flag through
                            // CMainControl.SetAddLogFlag; other values are logged.
                            if (listData[0].m_strValue == "1")
                            {
                                CMainControl.SetAddLogFlag(true);
                            }
                            else if (listData[0].m_strValue == "0")
                            {
                                CMainControl.SetAddLogFlag(false);
                            }
                            else
                            {
                                CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                            }

                        }
                        else
                        {
                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                        }
                        #endregion
                        break;
                    case "EndPointAbort":
                        #region EndPointAbort
                        if (listData.Count == dataCount)
                        {
                            CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);
                            // Value 1 calls AbortEndPoint with 1 and value 0 with 2, passing
                            // listData[1] as the endpoint number.
                            if (listData[0].m_strValue == "1")
                            {
                                device.ControlCommandService.AbortEndPoint(1, Convert.ToInt32(listData[1].m_strValue));
                            }
                            else if (listData[0].m_strValue == "0")
                            {
                                device.ControlCommandService.AbortEndPoint(2, Convert.ToInt32(listData[1].m_strValue));
                            }
                            else
                            {
                                CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                            }

                        }
                        else
                        {
                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                        }
                        #endregion
                        break;
                    case "EndPointReset":
                        #region EndPointReset
                        if (listData.Count == dataCount)
                        {
                            CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);
                            // Same mapping as EndPointAbort: 1 passes 1, 0 passes 2, with
                            // listData[1] as the endpoint number.
                            if (listData[0].m_strValue == "1")
                            {
                                device.ControlCommandService.ResetEndPoint(1, Convert.ToInt32(listData[1].m_strValue));
                            }
                            else if (listData[0].m_strValue == "0")
                            {
                                device.ControlCommandService.ResetEndPoint(2, Convert.ToInt32(listData[1].m_strValue));
                            }
                            else
                            {
                                CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                            }

                        }
                        else
                        {
                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                        }
                        #endregion
                        break;
                    case "Number":
                        #region Number
                        // Accepts at least dataCount items and joins the values from the second
                        // item onward into one dialled string; item 0 is not part of it. The
                        // string is tested as a feature code and then as a shortcut, and both
                        // tests run, so '*12#' is processed as a feature code and also starts
                        // shortcut 12 with type 2 and every channel and buffer index set to
                        // iIndex.
                        if (listData.Count >= dataCount)
                        {
                            CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);
                            string strNumber = "";
                            for (int i = 1; i < listData.Count; i++)
                            {
                                strNumber += listData[i].m_strValue;
                            }

                            string temp = "";
                            if (IsFeatuteCode(strNumber))
                            {
                                CFeatureCode featureCode = new CFeatureCode();
                                if (featureCode.DecodeFeatureCodeNumber(strNumber))
                                {
                                    // The feature code is processed only when CFeatureCode can
                                    // decode the dialled string.
                                    featureCode.Process(iCardJumper, iIndex);
                                }
                            }
                            // temp receives the digits between the last '*' and the final '#';
                            // strings such as '*#' never reach ManageShortcuts because IsShortcut
                            // returns false for them.
                            if (IsShortcut(strNumber, ref temp))
                            {
                                if (temp.Length > 0)
                                {
                                    ManageShortcuts(device, client, Convert.ToInt32(temp), 2, iCardJumper, iIndex, iIndex, iIndex, iIndex, iIndex, iIndex);
                                }
                            }
                        }
                        else
                        {
                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                        }
                        #endregion
                        break;
                    case "FeatureCodePass":
                        #region FeatureCodePass
                        if (listData.Count == dataCount)
                        {
                            // Stores listData[0] through CFeatureCode.WritePasswordToRegistry.
                            CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);
                            //Write FeatureCode Pass to Cygnus Registry
                            CFeatureCode.WritePasswordToRegistry(listData[0].m_strValue);
                        }
                        else
                        {
                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                        }
                        #endregion
                        break;
                    case "GetConstValue":
                        #region GetConstValue
                        // listData holds the target subject code, the const number and the index;
                        // the built packet goes to the card and to the client, each only when
                        // present.
                        if (listData.Count == dataCount)
                        {
                            CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);
                            int iGetSubjectCode = Convert.ToInt32(listData[0].m_strValue);
                            int iGetConst = Convert.ToInt32(listData[1].m_strValue);
                            int iGetIndex = Convert.ToInt32(listData[2].m_strValue);
                            LanriLio.CMsgPacket packet = CreateGetConstDataPacket(iCardJumper, iGroupCode, iGetSubjectCode, iGetConst, iGetIndex);
                            if (device != null) SendToCard(device, packet);
                            if (client != null) SendToClient(client, packet);
                        }
                        #endregion
                        break;
                    case "RunShortcut":
                        #region NewShortcut
                        // Needs at least dataCount items. Items 3 to 8 are the read and write
                        // voice channels, read and write data channels and read and write buffers;
                        // they are read before the inner try so the error log below can print
                        // them.
                        if (listData.Count < dataCount)
                        {
                            CMainControl.AddErrorLog("SpecificFunction: " + strSubjectName + ", data is not correct_", 1);
                            break;
                        }
                        CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);

                        string strRdVoiceChannel = listData[3].m_strValue;
                        string strWrVoiceChannel = listData[4].m_strValue;
                        string strRdDataChannel = listData[5].m_strValue;
                        string strWrDataChannel = listData[6].m_strValue;
                        string strRdBuffer = listData[7].m_strValue;
                        string strWrBuffer = listData[8].m_strValue;

                        try
                        {
                            string strShortcutId = listData[0].m_strValue;
                            string strType = listData[1].m_strValue;
                            string strCardjumper = "";
                            // With a device, the request's card jumper is used; without one, the
                            // card comes from listData[2], parsed by CGeneral.ConvertToUInt64,
                            // turned into text and parsed again by Convert.ToUInt64 below.
                            if (device != null)
                                strCardjumper = iCardJumper.ToString();
                            else
                            {
                                ulong cardjumper = CGeneral.ConvertToUInt64(listData[2].m_strValue);
                                strCardjumper = cardjumper.ToString();
                            }

                            // Item 0 is the shortcut id and item 1 its type; all index texts must
                            // be integers or the catch below logs them.
                            ManageShortcuts(device, client
                                , Convert.ToInt32(strShortcutId), Convert.ToInt32(strType), Convert.ToUInt64(strCardjumper),
                                Convert.ToInt32(strRdVoiceChannel), Convert.ToInt32(strWrVoiceChannel), Convert.ToInt32(strRdDataChannel), Convert.ToInt32(strWrDataChannel), Convert.ToInt32(strRdBuffer), Convert.ToInt32(strWrBuffer));
                        }
                        catch (Exception ex)
                        {
                            // On a conversion failure every channel and buffer text is logged, so
                            // the bad item can be seen.
                            CMainControl.AddErrorLog("SpecificFunction: " + strSubjectName + ", data is not correct : " + ex.Message, 1);
                            CMainControl.AddErrorLog("strRdVoiceChannel: " + strRdVoiceChannel, 1);
                            CMainControl.AddErrorLog("strWrVoiceChannel: " + strWrVoiceChannel, 1);
                            CMainControl.AddErrorLog("strRdDataChannel: " + strRdDataChannel, 1);
                            CMainControl.AddErrorLog("strWrDataChannel: " + strWrDataChannel, 1);
                            CMainControl.AddErrorLog("strRdBuffer: " + strRdBuffer, 1);
                            CMainControl.AddErrorLog("strWrBuffer: " + strWrBuffer, 1);

                        }
                        #endregion
                        break;
                    case "Free":
                        #region Free
                        if (listData.Count == dataCount)
                        {
                            CMainControl.AddReportLog("SpecificFunction : " + strSubjectName, 1);
                            // listData[0] is the subject code and listData[1] the index of the
                            // stored split or series packet to drop.
                            FreeListPacketRecFromCard(device, iGroupCode, Convert.ToInt32(listData[0].m_strValue), Convert.ToInt32(listData[1].m_strValue)); //1400.07.07
                        }
                        #endregion
                        break;
                    case "DownloadFirmware":
                        #region DownloadFirmware
                        if (device != null)
                        {
                            if (listData.Count == dataCount)
                            {
                                // The file is dxs\dls<value>.dxs under the install target.
                                // IsPathInFolder rejects a value whose resolved path leaves the
                                // dxs folder, for example one containing '..\..\'.
                                string strFirmwareFileName = CGeneral.GetTarget() + "dxs\\dls" + listData[0].m_strValue + ".dxs";
                                if (!IsPathInFolder(strFirmwareFileName, CGeneral.GetTarget() + "dxs\\"))
                                {
                                    CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                                    break;
                                }
                                device.DownloadFirmware(strFirmwareFileName);
                                // After the download, the card init packet is sent with the card
                                // jumper, UsbId as an integer and the firmware number from
                                // listData[0].
                                CMainControl.Mc._deviceController.SendCardInitPacket(device.DeviceInfo.CardJumper_UInt64, Convert.ToInt32(device.DeviceInfo.UsbId), Convert.ToInt32(listData[0].m_strValue));
                                CMainControl.AddReportLog("SpecificFunction : " + strSubjectName + " : dxs\\dls" + listData[0].m_strValue + ".dxs", 1);
                            }
                        }
                        else
                        {
                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", No specific device", 1);
                        }
                        #endregion
                        break;
                    case "DownloadProgramRequest":
                        #region DownloadProgramRequest
                        if (device != null)
                        {
                            if (listData.Count == dataCount)
                            {
                                string DownloadProgramFileName = "";
                                // listData[1] names the file in the same dxs\dls<value>.dxs form
                                // with the same folder test; listData[0] is passed to
                                // ProgramDownload as an integer.
                                DownloadProgramFileName = CGeneral.GetTarget() + "dxs\\dls" + listData[1].m_strValue + ".dxs";
                                if (!IsPathInFolder(DownloadProgramFileName, CGeneral.GetTarget() + "dxs\\"))
                                {
                                    CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                                    break;
                                }
                                device.ProgramDownload(DownloadProgramFileName, Convert.ToInt32(listData[0].m_strValue));
                                CMainControl.AddReportLog("SpecificFunction : " + strSubjectName + " : " + DownloadProgramFileName, 1);

                            }
                            else
                            {
                                CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                            }

                        }
                        else
                        {
                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", No specific device", 1);
                        }
                        #endregion
                        break;
                    case "DownloadProgramRequest_Debug":
                        #region DownloadProgramRequest_Debug
                        if (device != null)
                        {
                            if (listData.Count == dataCount)
                            {
                                string strFileName = "";
                                // Uses listData[1] as the file path exactly as given, with
                                // listData[0] as the integer argument.
                                strFileName = listData[1].m_strValue;
                                device.ProgramDownload(strFileName, Convert.ToInt32(listData[0].m_strValue));
                                CMainControl.AddReportLog("SpecificFunction : " + strSubjectName + " : " + strFileName, 1);
                            }
                            else
                            {
                                CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", data is not correct", 1);
                            }

                        }
                        else
                        {
                            CMainControl.AddErrorLog("SpecificFunction : " + strSubjectName + ", No specific device", 1);
                        }
                        #endregion
                        break;
                    case "CheckSyncTime":
                        #region CheckSyncTime
                        // Builds two packets for subject code 23 with Cntr set to 1 and then 2 at
                        // index -1, using the constructor overload with a trailing true argument.
                        List<CDataStructure> listCntr = new List<CDataStructure>();
                        List<LanriLio.CMsgPacket> listPckt = new List<LanriLio.CMsgPacket>();

                        listCntr.Add(new CDataStructure("Cntr", "1"));
                        listPckt.Add(new LanriLio.CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.ElriRix, CMsgPacket.eTypeProject.ElriRix, CMainControl.Mc._XmlGroupSubject.GroupList, CTFConst.m_GroupCode_NorvivexRecorder, 23, iCardJumper, -1, false, listCntr, true));
                        listCntr.Clear();
                        listCntr.Add(new CDataStructure("Cntr", "2"));
                        listPckt.Add(new LanriLio.CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.ElriRix, CMsgPacket.eTypeProject.ElriRix, CMainControl.Mc._XmlGroupSubject.GroupList, CTFConst.m_GroupCode_NorvivexRecorder, 23, iCardJumper, -1, false, listCntr, true));

                        // Sending both through the list overload means that, when neither is 254,
                        // they are logged and then written to the card together in one WriteToCard
                        // call in that order.
                        SendToCard(device, listPckt);
                        #endregion
                        break;
                }
            }
            catch (Exception ex)
            {
                // Exceptions from any case end here and are logged with the subject name.
                CMainControl.AddExceptionLog("Ruc specific function: " + strSubjectName + " : " + ex.Message, 1);
            }


        }

        /// <summary>
        /// Loads the calendar table from Xml\Table2XML\ElriRix\tblIMS_Calendar.xml under the
        /// install target on every call and looks up today's Persian date in column chDate. The key
        /// has a four-digit year, a two-digit month and an unpadded day, separated by '/', so the
        /// stored text must use the same form to match. Today counts as a holiday only when the
        /// first matching row's bholiday is 1; no match gives false.
        /// </summary>
        private static bool TodayIsHoliday()
        {
            DataTable dataTable = new DataTable();
            dataTable.ReadXml(CGeneral.GetTarget() + @"Xml\Table2XML\ElriRix\tblIMS_Calendar.xml");

            PersianCalendar pc = new PersianCalendar();
            string date = pc.GetYear(DateTime.Now).ToString("0000") + "/" + pc.GetMonth(DateTime.Now).ToString("00") + "/" + pc.GetDayOfMonth(DateTime.Now).ToString();
            DataRow[] rows = dataTable.Select("chDate = '" + date + "'");

            if (rows.Count() > 0)
            {
                if (Convert.ToInt32(rows[0]["bholiday"]) == 1) return true;
            }

            return false;
        }

        private static bool IsPathInFolder(string strPath, string strFolder)
        {
            // Both paths go through Path.GetFullPath, which resolves '..' parts, before the prefix
            // test.
            string strFullFolder = System.IO.Path.GetFullPath(strFolder);
            // A trailing separator is added so that a sibling folder such as dxs2 does not pass as
            // being inside dxs.
            if (!strFullFolder.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString()))
            {
                strFullFolder += System.IO.Path.DirectorySeparatorChar;
            }
            // The comparison ignores letter case, so the same folder written in another case still
            // matches.
            return System.IO.Path.GetFullPath(strPath).StartsWith(strFullFolder, StringComparison.OrdinalIgnoreCase);
        }

        /// <summary>
        /// Treats iBufferIndex as a position in ReadBuffChList and returns that entry's
        /// RealMapChannelId.
        /// </summary>
        private static int ConvertBufferIndexToReadDataChannelIndex(CDevice device, Int32 iBufferIndex)
        {
            //** Find Data channel index which is used for read from card
            return device.DeviceInfo.ReadBuffChList[iBufferIndex].RealMapChannelId; //1400.08.15 : For second DeviceType
        }
        /// <summary>
        /// Returns the buffer index of the first write buffer mapped in mode 1 to this voice
        /// channel; with no such buffer, reading BufferIndex throws, which RunSpecificFunction's
        /// catch logs.
        /// </summary>
        private static Int32 ConvertWriteVoiceChannelIndexToBufferIndex(CDevice device, Int32 iWriteVoiceChannelIndex)
        {
            //** Find Voice12 buffer which is used for write to card
            return device.DeviceInfo.WriteBuffChannelList.FirstOrDefault(d => d.RealMapChannelMode == 1 && d.RealMapChannelId == iWriteVoiceChannelIndex).BufferIndex;
        }
        /// <summary>
        /// Returns the buffer index of the first write buffer mapped in mode 2 to this data
        /// channel, with the same behaviour when none matches.
        /// </summary>
        private static Int32 ConvertWriteDataChannelIndexToBufferIndex(CDevice device, Int32 iWriteDataChannelIndex)
        {
            //** Find Data12 buffer which is used for write to card
            return device.DeviceInfo.WriteBuffChannelList.FirstOrDefault(d => d.RealMapChannelMode == 2 && d.RealMapChannelId == iWriteDataChannelIndex).BufferIndex;
        }
        #endregion
        #region InCommingControl
        /// <summary>
        /// Stops a channel's recording half a second later on a timer thread, after removing its
        /// file record.
        /// </summary>
        static void StopSave(CDevice device, Int32 iIndex)
        {
            // The timer is kept in the single static tStopSave field, which the handler uses to
            // stop and dispose it.
            tStopSave = new System.Timers.Timer(500);
            tStopSave.Elapsed += (sender, e) => TStopSave_Elapsed(sender, e, device, iIndex);
            tStopSave.Start();
        }

        private static System.Timers.Timer tStopSave;
        /// <summary>
        /// System.Timers.Timer repeats by default, so the Stop and Dispose at the end keep the
        /// recording from being stopped again every 500 milliseconds.
        /// </summary>
        private static void TStopSave_Elapsed(object sender, ElapsedEventArgs e, CDevice device, Int32 iIndex)
        {
            //** Correct bug for wrong save filename after cane call for 2 min
            CFileNameInfo foundFileNameInfo = CMainControl.Mc.m_listFileRecording.FirstOrDefault(d => d.m_iCardJumper == device.DeviceInfo.CardJumper_UInt64 && d.m_iChannelIndex == iIndex);
            // A missing file record is tolerated; the recording is stopped either way.
            if(foundFileNameInfo != null)
            {
                CMainControl.Mc.m_listFileRecording.Remove(foundFileNameInfo);
            }
            device.StopChannelRecording(iIndex);
            tStopSave.Stop();
            tStopSave.Dispose();
        }
        #endregion

        #region Read and Write From/To Registry
        /// <summary>
        /// Reads the service-wide ExistedCards_Info entry, building it from defaults when missing,
        /// and returns its first two items as the existing and active card counts; an empty item
        /// gives 0.
        /// </summary>
        public static void ReadExistedCardInfo(ref Int32 iExistedCard, ref Int32 iActiveCard)
        {
            List<CDataStructure> listConfigData = new List<CDataStructure>();
            ReadFromConfigFile(null, "ExistedCards_Info", ulong.MaxValue, -1, ref listConfigData, true);
            iExistedCard = listConfigData[0].m_strValue.Length == 0 ? 0 : Convert.ToInt32(listConfigData[0].m_strValue);
            iActiveCard = listConfigData[1].m_strValue.Length == 0 ? 0 : Convert.ToInt32(listConfigData[1].m_strValue);
        }
        /// <summary>
        /// Only the first item is replaced; the second is written back unchanged.
        /// </summary>
        public static void WriteExistedCardInfo(Int32 iExistedCard)
        {
            List<CDataStructure> listConfigData = new List<CDataStructure>();
            ReadFromConfigFile(null, "ExistedCards_Info", ulong.MaxValue, -1, ref listConfigData, true);
            listConfigData[0].m_strValue = iExistedCard.ToString();
            WriteToConfigFile("ExistedCards_Info", ulong.MaxValue, -1, listConfigData, true);
        }
        #endregion


        #region 1400.02.15 : Series subject part
        //** Create and check WD class for series subject type
        private static void CheckWatchDogTimer(CDevice device, CMsgPacket packet)
        {
            // Timers are matched by subject name, packet card jumper and index; a match is
            // restarted instead of creating another.
            CWDTimer wdTimer = m_listWDTimer.FirstOrDefault(d => d.m_Packet.m_Subject.Name == packet.m_Subject.Name &&
                                                                d.m_Packet.m_iCardJumper == packet.m_iCardJumper &&
                                                                d.m_Packet.m_iIndexValue == packet.m_iIndexValue);
            if (wdTimer != null)    //** Reset WD
            {
                wdTimer.ResetTimer();
            }
            else    //** Create new WD
            {
                // A new timer is created only when the subject's Service_to_Card_NonQuestion entry
                // names a WDTimer; its tick is routed to Wd_m_evtTimerTick and the timer is kept
                // in m_listWDTimer for later restarts.
                if (packet.m_Subject.ServiceSendFunctionsList.Any(d => d.Name == "Service_to_Card_NonQuestion" && d.WDTimer.Name != null))
                {
                    wdTimer = new CWDTimer(device, packet);
                    wdTimer.m_evtTimerTick += new CWDTimer.delTimerTick(Wd_m_evtTimerTick);
                    m_listWDTimer.Add(wdTimer);
                }
            }
        }
        //** 1397.11.09
        //** Delegation for watch dog timer
        private static void Wd_m_evtTimerTick(CMsgPacket packet, CDevice device, bool bSentToCard, bool bSentToClient)
        {
            // Each tick builds a fresh packet of watchdog or default values from the original
            // packet and sends it to the card, to all clients, or both, as the timer's flags say.
            CMsgPacket wdPacket = CreateWDTimerPacket(packet);
            if (bSentToCard)
            {
                SendToCard(device, wdPacket);
            }
            if (bSentToClient)
            {
                // The null client sends the watchdog packet to every authenticated client.
                SendToClient(null, wdPacket); //** must be send to all clients
            }
        }
        /// <summary>
        /// Builds a non-question packet with the original group, subject, card and index whose
        /// items take the subject's watchdog value, else its default value, else an empty string.
        /// The mapping is the Name of the valid entry whose Value matches ignoring case, so a
        /// default of 'on' matches a valid Value of 'ON'.
        /// </summary>
        private static CMsgPacket CreateWDTimerPacket(CMsgPacket packet)
        {
            List<CDataStructure> listData = new List<CDataStructure>();
            for (int i = 0; i < packet.m_Subject.DataList.Count; i++)
            {
                string strValueName = packet.m_Subject.DataList[i].Name; //1397.07.10
                string strDataDefaultValue = "";//**1397.01.23
                string strDefaultToMapping = "";//**1397.01.23

                if (!string.IsNullOrEmpty(packet.m_Subject.DataList[i].WDValue.Value))
                {
                    strDataDefaultValue = packet.m_Subject.DataList[i].WDValue.Value;
                }
                else if (!string.IsNullOrEmpty(packet.m_Subject.DataList[i].DefaultValue))
                {
                    strDataDefaultValue = packet.m_Subject.DataList[i].DefaultValue;
                }


                // Items with no valid list keep an empty mapping.
                if (packet.m_Subject.DataList[i].ValidDataList.Count != 0) //1398.07.13
                {
                    ValidDataModel validDataModel = packet.m_Subject.DataList[i].ValidDataList.FirstOrDefault(d => d.Value.ToLower() == strDataDefaultValue.ToLower());
                    if (validDataModel != null)//** Find
                    {
                        strDefaultToMapping = validDataModel.Name;
                    }
                }

                listData.Add(new CDataStructure(strValueName, strDataDefaultValue, strDefaultToMapping));
            }

            return new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.ElriRix, CMsgPacket.eTypeProject.ElriRix, CMainControl.Mc._XmlGroupSubject.GroupList, packet.m_Group.Code.Value, packet.m_Subject.Code, packet.m_iCardJumper, packet.m_iIndexValue, false, listData);
        }
        /// <summary>
        /// True when the subject's ClientSendNonQuestionFunctionsList has a Set_Ui_SendMessage
        /// entry; the result is passed to the config read and write helpers as their SQL update
        /// flag.
        /// </summary>
        private static bool MustSqlConfigUpdate(CMsgPacket packet)
        {
            return packet.m_Subject.ClientSendNonQuestionFunctionsList.Any(d => d.Name == "Set_Ui_SendMessage");
        }
        #endregion

        //** Const 
        private static LanriLio.CMsgPacket CreateGetConstDataPacket(ulong iCardJumper, Int32 iGroupCode, Int32 iSubjectCode, Int32 iConst, int iIndexNumber)
        {
            // Builds a packet for the given subject from its const table: each item takes the
            // ConstValueList entry with the requested const and index, else the default value,
            // else '0'. Returns null when the group or subject is unknown.
            GroupModel groupModel = CMainControl.Mc._XmlGroupSubject.GroupList.FirstOrDefault(d => d.Code.Value == iGroupCode);
            if (groupModel != null)
            {
                SubjectModel subjectModel = groupModel.SubjectList.FirstOrDefault(d => d.Code == iSubjectCode);
                if (subjectModel != null)
                {
                    List<CDataStructure> listData = new List<CDataStructure>();
                    for (int i = 0; i < subjectModel.DataList.Count; i++)
                    {
                        //1397.07.02
                        string strValueName = subjectModel.DataList[i].Name;
                        string strValue = "";
                        string strMapping = "";

                        // Select correct index or set to default
                        ConstDataModel constDataModel = subjectModel.DataList[i].ConstValueList.FirstOrDefault(d => d.Const == iConst && d.Index == iIndexNumber);
                        if (constDataModel != null)
                        {
                            strValue = constDataModel.Value.ToString();
                        }
                        else
                        {
                            if (!string.IsNullOrEmpty(subjectModel.DataList[i].DefaultValue))
                            {
                                strValue = subjectModel.DataList[i].DefaultValue;
                            }
                            else
                            {
                                // '0' is used when the subject gives no default, so every item
                                // carries some value.
                                strValue = "0";
                            }
                        }

                        if (subjectModel.DataList[i].ValidDataList.Count != 0) //1398.07.13
                        {
                            ValidDataModel validDataModel = subjectModel.DataList[i].ValidDataList.FirstOrDefault(d => d.Value.ToLower() == strValue.ToLower());
                            if (validDataModel != null)//** Find
                            {
                                // When a const entry was found its own Name becomes the mapping,
                                // though a matching valid entry is still required to set any
                                // mapping; otherwise the valid entry's Name is used.
                                strMapping = constDataModel != null ? constDataModel.Name : validDataModel.Name;
                            }
                        }

                        listData.Add(new CDataStructure(strValueName, strValue, strMapping));
                    }

                    // The packet is addressed with the requested subject, card and index, so its
                    // receiver sees it as that subject's data.
                    return new LanriLio.CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.ElriRix, CMsgPacket.eTypeProject.ElriRix, CMainControl.Mc._XmlGroupSubject.GroupList, iGroupCode, iSubjectCode, iCardJumper, iIndexNumber, false, listData);
                }
            }
            return null;
        }
        /// <summary>
        /// Drops one stored split or series packet so the next part starts a new base. The match is
        /// on subject code and index only, not on card, so with several cards the first stored
        /// entry for that pair is removed; the group is used only to find the subject's index kind.
        /// </summary>
        private static void FreeListPacketRecFromCard(CDevice device, Int32 iGroupCode, Int32 iSubjectCode, Int32 iIndex)
        {
            try
            {
                GroupModel groupModel = CMainControl.Mc._XmlGroupSubject.GroupList.FirstOrDefault(d => d.Code.Value == iGroupCode);
                if (groupModel != null)
                {
                    SubjectModel subjectModel = groupModel.SubjectList.FirstOrDefault(d => d.Code == iSubjectCode);
                    if (subjectModel != null)
                    {
                        int iIndexValue = iIndex;
                        // Card-level subjects are stored with index -1, so the index is replaced
                        // to match them.
                        if (subjectModel.Index.Name == "Card")
                        {
                            iIndexValue = -1;
                        }
                        clsPacketRecFromCard find;
                        lock (_LocklistPacketRecFromCard)
                        {
                            find = m_listPacketRecFromCard.FirstOrDefault(d =>
                                                        d.m_Packet.m_Subject.Code == iSubjectCode && d.m_Packet.m_iIndexValue == iIndexValue);
                        }
                        if (find != null)
                        {
                            //1400.07.07 Free lock exception
                            lock (_LocklistPacketRecFromCard)
                            {
                                m_listPacketRecFromCard.Remove(find);
                            }
                        }

                    }
                }
            }
            catch (Exception ex)
            {
                // Any failure is logged with only the exception message.
                CMainControl.AddExceptionLog(ex.Message, 1);
            }

        }
        #region CheckRecording
        /// <summary>
        /// True for a string that starts with '*' and ends with '#', such as '*12#'; '*#' also
        /// qualifies.
        /// </summary>
        static bool IsFeatuteCode(string strNumber)
        {
            return (strNumber.StartsWith("*") && strNumber.EndsWith("#") ? true : false);
        }
        enum eNumberShortCutType
        {
            eStar2,
            eNumber,
            eSharp
        }
        /// <summary>
        /// Scans right to left from just before a final '#'. The character before '#' must not be
        /// '*'; characters are then collected until a '*' ends the scan with success, while another
        /// '#' first, or no '*' at all, fails. For example, '*12#' gives strId '12', '*3*45#' gives
        /// '45', and '12#' and '*#' give false.
        /// </summary>
        static bool IsShortcut(string strNumber, ref string strId)
        {
            eNumberShortCutType numberShortCutPhase = eNumberShortCutType.eStar2;
            string strNumberTemp = "";
            // Strings shorter than two characters or without a final '#' are not shortcuts, and
            // strId is left unchanged.
            if (strNumber.EndsWith("#") == true && strNumber.Length > 1)
            {
                numberShortCutPhase = eNumberShortCutType.eSharp;
                for (int i = strNumber.Length - 2; i >= 0; i--)
                {
                    switch (numberShortCutPhase)
                    {
                        case eNumberShortCutType.eSharp:
                            {
                                if (strNumber[i] == '*')
                                {
                                    return false;
                                }
                                strNumberTemp = strNumber[i].ToString() + strNumberTemp;
                                numberShortCutPhase = eNumberShortCutType.eNumber;
                            }
                            break;
                        case eNumberShortCutType.eNumber:
                            {
                                if (strNumber[i] == '#')
                                {
                                    return false;
                                }
                                if (strNumber[i] == '*')
                                {
                                    strId = strNumberTemp;
                                    return true;
                                }
                                strNumberTemp = strNumber[i].ToString() + strNumberTemp;
                            }
                            break;
                    }
                }
            }
            return false;
        }
        private static void ManageShortcuts(CDevice device, clsAcceptableClient client, int iShortcutId, int iType, ulong iCardJumper, int iRdVoiceChannelIndex, int iWrVoiceChannelIndex, int iRdDataChannelIndex, int iWrDataChannelIndex, int iRdBuffer, int iWrBuffer)
        {
            // Forwards all arguments to the shared m_SHMng shortcut manager.
            m_SHMng.NewShortcut(device, client, iShortcutId, iType, iCardJumper, iRdVoiceChannelIndex, iWrVoiceChannelIndex, iRdDataChannelIndex, iWrDataChannelIndex, iRdBuffer, iWrBuffer);
        }
        /// <summary>
        /// Sends the current recording file name for a card and channel under subject code 76; a
        /// null client broadcasts it.
        /// </summary>
        private static void SendRecordingFileName(clsAcceptableClient client, ulong iCardJumper, Int32 iChannelIndex)
        {
            List<CDataStructure> listData = new List<CDataStructure>();
            listData.Add(CMsgPacket.CreateData(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMainControl.Mc._XmlGroupSubject.GroupList, CTFConst.m_GroupCode_NorvivexRecorder, 76, 0, GetRecordingFileName(iCardJumper, iChannelIndex)));
            CMsgPacket packet = new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.ElriRix, CMsgPacket.eTypeProject.ElriRix, CMainControl.Mc._XmlGroupSubject.GroupList, CTFConst.m_GroupCode_NorvivexRecorder, 76, iCardJumper, iChannelIndex, false, listData);
            SendToClient(client, packet);
        }
        #endregion

        #region DispatchingManage

        //***1397.08.26 : Append iChannelIndex
        private static string GetRecordingFileName(ulong iCardJumper, Int32 iChannelIndex)
        {            
            // Returns the name of the first recording record for this card and channel, or an
            // empty string when none is held.
            CFileNameInfo findFileNameInfo = CMainControl.Mc.m_listFileRecording.FirstOrDefault(d => d.m_iCardJumper == iCardJumper && d.m_iChannelIndex == iChannelIndex);
            if (findFileNameInfo != null)
            {
                return findFileNameInfo.m_strFileName;

            }            
            return ""; //1398.09.06
        }
        #endregion

        #region Read and Write From/To Registry For Call Center Project

        /// <summary>
        /// True only when the stored ServiceLog entry has exactly one item equal to '1'; a missing
        /// entry is first built from defaults.
        /// </summary>
        public static bool ReadServiceLogFromConfig()
        {
            List<CDataStructure> listConfigData = new List<CDataStructure>();
            ReadFromConfigFile(null, "ServiceLog", ulong.MaxValue, -1, ref listConfigData, true);
            if (listConfigData.Count == 1)
            {
                return listConfigData[0].m_strValue == "1"; //1399.06.31
            }
            return false;
        }
        /// <summary>
        /// Returns the stored delay times 10, so '5' gives 50, or 80 when the entry does not hold
        /// exactly one item; non-numeric text throws to the caller.
        /// </summary>
        public static Int32 ReadDelayToStartDevices()
        {
            List<CDataStructure> listConfigData = new List<CDataStructure>();
            ReadFromConfigFile(null, "DelayToStartDevices", ulong.MaxValue, -1, ref listConfigData, true);
            if (listConfigData.Count == 1)
            {
                return Convert.ToInt32(listConfigData[0].m_strValue) * 10;
            }
            return 80;
        }
        #endregion
        #endregion
    }
}
