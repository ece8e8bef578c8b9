/*
 * Routes message packets between the client's UI controls and a service over a TCP client.
 * SendToService and ReceiveFromService drop invalid packets, then turn a packet whose jumper or
 * index is 254 into one concrete packet per card, channel or buffer and recurse on each.
 * CreatePacketListForAllIndex builds those copies, and GetCtrl picks each copy's target control
 * when sending. Concrete packets pass through a decode method that runs handlers chosen by the
 * function names configured for the packet's subject, and several handlers can fire for one
 * packet. Subject-specific work is in RunSpecificFunction, which the receive path, the send path
 * and the UI-only path all share.
 */
using MSILog;
using BRIREVEL;
using LanriLio;
using NAudio.Wave;
using Network;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.NetworkInformation;
using System.Net.Sockets;
using System.ServiceProcess;
using System.Windows.Forms;

namespace RenraDex
{
    /// <summary>
    /// Holds no fields. The only shared state it reads is the static subject table
    /// frmMain.m_XmlGroupSubjects.GroupList, so callers decide which controls a packet acts on by
    /// the parent and target controls they pass.
    /// </summary>
    public class CPacketFunction
    {
        /// <summary>
        /// Copies an "all" packet once per child of parentCtrl, chosen by the subject's index name.
        /// Each copy keeps the group, subject code, question flag and data list of the original.
        /// Only the jumper and index are replaced with the child's real values, and
        /// bDataMustBeInclude is passed to each new CMsgPacket.
        /// </summary>
        private static List<CMsgPacket> CreatePacketListForAllIndex(Control parentCtrl, CMsgPacket packet, bool bDataMustBeInclude)
        {
            List<CMsgPacket> _List = new List<CMsgPacket>();
            // An index name not listed here returns an empty list, so an "all" packet with that
            // index name produces no packets and sends nothing.
            switch (packet.m_Subject.Index.Name)
            {
                case "RdBuffer":

                    // parentCtrl must be a ucCard for this case. A null parent casts to null and
                    // yields an empty list, and a control of another type makes the cast throw
                    // InvalidCastException.
                    ucCard C01 = (ucCard)parentCtrl;
                    if (C01 != null)
                    {
                        for (int i = 0; i < C01.m_listReadBuffer.Count; i++)
                        {
                            // Example: a card whose read buffers have m_iBufferIndex 0, 1 and 2
                            // yields three packets, all with that card's jumper and with indexes
                            // 0, 1 and 2.
                            CMsgPacket _CMsgPacket = new CMsgPacket(null, CMsgPacket.eTypeProject.HwClient, CMsgPacket.eTypeProject.HwClient,
                                                                        frmMain.m_XmlGroupSubjects.GroupList,
                                                                        packet.m_Group.Code.Value, packet.m_Subject.Code, C01.m_JsonCardModel.CardJumper_UInt64,
                                                                        C01.m_listReadBuffer[i].m_iBufferIndex, packet.m_bIsQuestion, packet.m_listData, bDataMustBeInclude);
                            _List.Add(_CMsgPacket);
                        }
                    }

                    break;
                case "WrBuffer":

                    ucCard C02 = (ucCard)parentCtrl;
                    if (C02 != null)
                    {
                        for (int i = 0; i < C02.m_listWriteBuffer.Count; i++)
                        {
                            CMsgPacket _CMsgPacket = new CMsgPacket(null, CMsgPacket.eTypeProject.HwClient, CMsgPacket.eTypeProject.HwClient,
                                                                        frmMain.m_XmlGroupSubjects.GroupList,
                                                                        packet.m_Group.Code.Value, packet.m_Subject.Code, C02.m_JsonCardModel.CardJumper_UInt64,
                                                                        C02.m_listWriteBuffer[i].m_iBufferIndex, packet.m_bIsQuestion, packet.m_listData, bDataMustBeInclude);
                            _List.Add(_CMsgPacket);
                        }
                    }

                    break;
                case "Card":

                    // For Card subjects the parent is the server control. Each copy takes one
                    // card's jumper, and its index is fixed at -1 because the packet addresses the
                    // card as a whole.
                    ucServer C03 = (ucServer)parentCtrl;
                    if (C03 != null)
                    {
                        for (int i = 0; i < C03.m_listCards.Count; i++)
                        {
                            CMsgPacket _CMsgPacket = new CMsgPacket(null, CMsgPacket.eTypeProject.HwClient, CMsgPacket.eTypeProject.HwClient,
                                                                        frmMain.m_XmlGroupSubjects.GroupList,
                                                                        packet.m_Group.Code.Value, packet.m_Subject.Code, C03.m_listCards[i].m_JsonCardModel.CardJumper_UInt64,
                                                                        -1, packet.m_bIsQuestion, packet.m_listData, bDataMustBeInclude);
                            _List.Add(_CMsgPacket);
                        }
                    }

                    break;
                case "Channel":

                    ucCard C04 = (ucCard)parentCtrl;
                    if (C04 != null)
                    {
                        // One packet per read voice channel, using the channel's own
                        // m_iChannelIndex rather than its position in the list.
                        for (int i = 0; i < C04.m_listReadVoiceChannels.Count; i++)
                        {
                            CMsgPacket _CMsgPacket = new CMsgPacket(null, CMsgPacket.eTypeProject.HwClient, CMsgPacket.eTypeProject.HwClient,
                                                                        frmMain.m_XmlGroupSubjects.GroupList,
                                                                        packet.m_Group.Code.Value, packet.m_Subject.Code, C04.m_JsonCardModel.CardJumper_UInt64,
                                                                        C04.m_listReadVoiceChannels[i].m_iChannelIndex, packet.m_bIsQuestion, packet.m_listData, bDataMustBeInclude);
                            _List.Add(_CMsgPacket);
                        }
                    }

                    break;
                case "ReadDataChannel":

                    ucCard C05 = (ucCard)parentCtrl;
                    if (C05 != null)
                    {
                        // Same pattern over the read data channels of the card.
                        for (int i = 0; i < C05.m_listReadDataChannels.Count; i++)
                        {
                            CMsgPacket _CMsgPacket = new CMsgPacket(null, CMsgPacket.eTypeProject.HwClient, CMsgPacket.eTypeProject.HwClient,
                                                                        frmMain.m_XmlGroupSubjects.GroupList,
                                                                        packet.m_Group.Code.Value, packet.m_Subject.Code, C05.m_JsonCardModel.CardJumper_UInt64,
                                                                        C05.m_listReadDataChannels[i].m_iChannelIndex, packet.m_bIsQuestion, packet.m_listData, bDataMustBeInclude);
                            _List.Add(_CMsgPacket);
                        }
                    }

                    break;
                case "WriteVoiceChannel":

                    ucCard C06 = (ucCard)parentCtrl;
                    if (C06 != null)
                    {
                        // Same pattern over the write voice channels of the card.
                        for (int i = 0; i < C06.m_listWriteVoiceChannels.Count; i++)
                        {
                            CMsgPacket _CMsgPacket = new CMsgPacket(null, CMsgPacket.eTypeProject.HwClient, CMsgPacket.eTypeProject.HwClient,
                                                                        frmMain.m_XmlGroupSubjects.GroupList,
                                                                        packet.m_Group.Code.Value, packet.m_Subject.Code, C06.m_JsonCardModel.CardJumper_UInt64,
                                                                        C06.m_listWriteVoiceChannels[i].m_iChannelIndex, packet.m_bIsQuestion, packet.m_listData, bDataMustBeInclude);
                            _List.Add(_CMsgPacket);
                        }
                    }

                    break;
                case "WriteDataChannel":

                    ucCard C07 = (ucCard)parentCtrl;
                    if (C07 != null)
                    {
                        // Same pattern over the write data channels of the card.
                        for (int i = 0; i < C07.m_listWriteDataChannels.Count; i++)
                        {
                            CMsgPacket _CMsgPacket = new CMsgPacket(null, CMsgPacket.eTypeProject.HwClient, CMsgPacket.eTypeProject.HwClient,
                                                                        frmMain.m_XmlGroupSubjects.GroupList,
                                                                        packet.m_Group.Code.Value, packet.m_Subject.Code, C07.m_JsonCardModel.CardJumper_UInt64,
                                                                        C07.m_listWriteDataChannels[i].m_iChannelIndex, packet.m_bIsQuestion, packet.m_listData, bDataMustBeInclude);
                            _List.Add(_CMsgPacket);
                        }
                    }

                    break;
            }

            return _List;
        }

        /// <summary>
        /// Maps a concrete packet back to the child control it targets, using the same index names
        /// as CreatePacketListForAllIndex. It returns null when no child matches or the index name
        /// is not handled. When two children share a key, FirstOrDefault returns the first one.
        /// </summary>
        private static Control GetCtrl(Control parentCtrl, CMsgPacket packet)
        {
            if (packet.m_Subject.Index.Name == "Card")
            {
              
                // Cards are matched by jumper alone. The other cases match by index alone within
                // one card, because the parent card already fixes the jumper.
                return  (from d in ((ucServer)parentCtrl).m_listCards
                                    where d.m_JsonCardModel.CardJumper_UInt64 == packet.m_iCardJumper
                                    select d).FirstOrDefault();
            }
            else if (packet.m_Subject.Index.Name == "Channel")
            {
                return (from d in ((ucCard)parentCtrl).m_listReadVoiceChannels
                                    where d.m_iChannelIndex == packet.m_iIndexValue
                                    select d).FirstOrDefault();
            }
            else if (packet.m_Subject.Index.Name == "WriteVoiceChannel")
            {
                return (from d in ((ucCard)parentCtrl).m_listWriteVoiceChannels
                                    where d.m_iChannelIndex == packet.m_iIndexValue
                                    select d).FirstOrDefault();
            }
            else if (packet.m_Subject.Index.Name == "ReadDataChannel")
            {
                return (from d in ((ucCard)parentCtrl).m_listReadDataChannels
                                    where d.m_iChannelIndex == packet.m_iIndexValue
                                    select d).FirstOrDefault();
            }
            else if (packet.m_Subject.Index.Name == "WriteDataChannel")
            {
                return (from d in ((ucCard)parentCtrl).m_listWriteDataChannels
                                    where d.m_iChannelIndex == packet.m_iIndexValue
                                    select d).FirstOrDefault();
            }
            else if (packet.m_Subject.Index.Name == "RdBuffer")
            {
                return (from d in ((ucCard)parentCtrl).m_listReadBuffer
                                    where d.m_iBufferIndex == packet.m_iIndexValue
                                    select d).FirstOrDefault();
            }
            else if (packet.m_Subject.Index.Name == "WrBuffer")
            {
                return (from d in ((ucCard)parentCtrl).m_listWriteBuffer
                                    where d.m_iBufferIndex == packet.m_iIndexValue
                                    select d).FirstOrDefault();
            }
            return null;
        }

        /// <summary>
        /// With bMustbeSend true, runs the send-side decoder for the packet's question flag and
        /// then transmits it. With bMustbeSend false, nothing is transmitted for this packet. It
        /// only runs RunSpecificFunction in UI-only mode, which for Hook_Adjust and VOX_Adjust
        /// builds and sends a new packet instead.
        /// </summary>
        public static void SendToService(Control parentCtrl, Control ctrl, clsTcpClient tcp, CMsgPacket packet,
                                         bool bDataMustBeInculde, bool bMustbeSend, object objParam = null)
        {
            if(packet.m_bValid == false)
            {
                return;
            }

            // Example: a packet for the Channel index with index 254, sent under a card with four
            // read voice channels, becomes four packets. Each is sent separately with its own
            // channel control.
            if (packet.m_iIndexValue == 254 || packet.m_iCardJumper == 254ul)
            {
                List<CMsgPacket> _List = CreatePacketListForAllIndex(parentCtrl, packet, bDataMustBeInculde); //get packet list

                for (int i = 0; i < _List.Count; i++)
                {
                    // The ctrl argument is replaced for each copy, so handlers act on that child
                    // and not on the caller's control. It is null when GetCtrl finds no match.
                    ctrl = GetCtrl(parentCtrl, _List[i]);
                    // The copies carry the children's own jumpers and indexes, so the recursion
                    // stops after one level unless a child itself has the value 254.
                    SendToService(parentCtrl, ctrl, tcp, _List[i], bDataMustBeInculde, bMustbeSend, objParam);
                }

                // The original "all" packet is never transmitted itself; only its expanded copies
                // are.
                return;
            }

            if (bMustbeSend == true)
            {
                if (packet.m_bIsQuestion == true)
                {
                    // Decoders take the packet by ref and run before SendMsg, so local UI handlers
                    // see the packet before it leaves. The text sent is taken from whatever packet
                    // the decoder leaves behind.
                    DecodeClientSendQuestion(parentCtrl, ctrl, tcp, ref packet, objParam);
                }
                else
                {
                    DecodeClientSendNonQuestion(parentCtrl, ctrl, tcp, ref packet, objParam);
                }
           
                tcp.SendMsg(packet.m_TextPacket);
            }
            else
            {
                // bReceivedPacket is false and bJustForUI is true here. This is the only path that
                // reaches the UI-only branches of RunSpecificFunction.
                RunSpecificFunction(parentCtrl, ctrl, tcp, ref packet, false, true, objParam);
            }
        }

        /// <summary>
        /// Handles a packet that arrived from the service. parentCtrl is expected to be the server
        /// control. Question packets are accepted, but only non-question packets are decoded and
        /// filtered here.
        /// </summary>
        public static void ReceiveFromService(Control parentCtrl, Control ctrl, clsTcpClient tcp, CMsgPacket packet,bool bDataMustBeInclude, object objParam = null)
        {
            if (packet.m_bValid == false)
            {
                return;
            }

            // Same 254 "all" expansion as SendToService, over the server's cards or over the
            // channels or buffers of the packet's card. Each concrete packet goes to the same server
            // control, whose handlers find the card, channel or buffer by jumper and index.
            if (packet.m_iIndexValue == 254 || packet.m_iCardJumper == 254ul)
            {
                // For Card subjects the server control is the parent. For other index names, the
                // card with the packet's jumper is looked up first, so the expansion runs over
                // that card's channels or buffers. Example: jumper 3 with index 254 on WrBuffer
                // expands over the write buffers of card 3.
                List<CMsgPacket> _List = CreatePacketListForAllIndex(packet.m_Subject.Index.Name == "Card" ? parentCtrl : ((ucServer)parentCtrl).GetCard(packet.m_iCardJumper), packet, bDataMustBeInclude); //get packet list

                for (int i = 0; i < _List.Count; i++)
                {
                    // Unlike the send path, ctrl is not replaced, because the server-level
                    // handlers find the card, channel or buffer themselves from the packet's
                    // jumper and index.
                    ReceiveFromService(parentCtrl, ctrl, tcp, _List[i], bDataMustBeInclude, objParam);
                }

                return;
            }

            if (packet.m_bIsQuestion == true)
            {
            }
            else
            {
                // The receive decoders run before the message filter. ctrl must be a ucServer for
                // both steps. The filter gets the time formatted by frmMain.GetLogDate.
                DecodeClientReceiveNonQuestion(parentCtrl, ctrl, tcp, ref packet, objParam);
                ((ucServer)ctrl).ManageFilteringMessage(packet, frmMain.GetLogDate(DateTime.Now));
            }
        }

        /// <summary>
        /// ReadInformation and ReadConfig both hand the packet to the server's config display. They
        /// differ only in the form mode, and both stamp the current time with
        /// DateTime.Now.ToString().
        /// </summary>
        private static void ReadInformation(ucServer s, CMsgPacket packet)
        {
            s.ReceiveConfigInfoFromServer(packet, DateTime.Now.ToString(), frmShowConfig.eMode.eInformationMode);
        }

        private static void ReadConfig(ucServer s, CMsgPacket packet)
        {
            s.ReceiveConfigInfoFromServer(packet, DateTime.Now.ToString(), frmShowConfig.eMode.eConfigMode);
        }

        private static void TaskManager(ucServer s, CMsgPacket packet)
        {
            s.TaskManager(packet, DateTime.Now.ToString());
        }

        /// <summary>
        /// Unlike the config handlers, this uses frmMain.GetLogDate for the timestamp.
        /// </summary>
        private static void MessageUI(ucServer s, CMsgPacket packet)
        {
           s.ManageMessageUI(packet, frmMain.GetLogDate(DateTime.Now));
        }

        private static void ShowReportedWindow(ucServer s, CMsgPacket packet)
        {
            s.ShowReportedWindow(packet);
        }

        /// <summary>
        /// Calls SetUIPng once per data item, together with the jumper, index, subject name and
        /// index name. The display value is m_strValueName when it is non-empty, otherwise
        /// m_strValue.
        /// </summary>
        private static void UIPngCommand(ucServer s, CMsgPacket packet)
        {
            for (int i = 0; i < packet.m_listData.Count; i++)
            {
                s.SetUIPng(packet.m_iCardJumper, packet.m_iIndexValue, packet.m_Subject.Name, packet.m_Subject.Index.Name, packet.m_listData[i].m_strName, packet.m_listData[i].m_strValueName.Length > 0 ? packet.m_listData[i].m_strValueName : packet.m_listData[i].m_strValue);
                // Pumps pending window messages after each item, so a packet with many data items
                // lets the UI repaint between updates.
                Application.DoEvents();
            }
        }

        /// <summary>
        /// The send side sets the LED directly on the channel control. The receive side goes
        /// through the server, which locates the channel by jumper and index. Both parse the first
        /// data item as an int, so a non-numeric value throws FormatException.
        /// </summary>
        private static void RunLedFuction_Send(ucChannel ch, CMsgPacket packet)
        {
            if (packet.m_bValid == true)
            {
                ch.SetLedCommand(Convert.ToInt32(packet.m_listData[0].m_strValue));
            }
        }

        private static void RunLedFuction_Receive(ucServer s, CMsgPacket packet)
        {
            if (packet.m_bValid == true)
            {
                s.SetLed(packet.m_iCardJumper, packet.m_iIndexValue, Convert.ToInt32(packet.m_listData[0].m_strValue));
            }
        }

        /// <summary>
        /// Card helpers for StartSaveRd, StopSaveRd, StartReadIO, StopReadIO and ShowSignal act
        /// only on valid packets. They pass the number taken from the packet's first data item to
        /// the matching ucCard method.
        /// </summary>
        private static void StartSaveRd(ucCard c, CMsgPacket packet,int iRdNumber)
        {
            if (packet.m_bValid == true)
            {
                c.StartSaveRd(iRdNumber);
            }
        }

        private static void StopSaveRd(ucCard c, CMsgPacket packet, int iRdNumber)
        {
            if (packet.m_bValid == true)
            {
                c.StopSaveRd(iRdNumber);
            }
        }

        private static void StartReadIO(ucCard c, CMsgPacket packet, int iRdNumber)
        {
            if (packet.m_bValid == true)
            {
                c.StartReadIO(iRdNumber);
            }
        }

        private static void StopReadIO(ucCard c, CMsgPacket packet, int iRdNumber)
        {
            if (packet.m_bValid == true)
            {
                c.StopReadIO(iRdNumber);
            }
        }

        private static void ShowSignal_BuffCard(ucCard c, CMsgPacket packet,int iRdNumber)
        {
            if (packet.m_bValid == true)
            {
                c.ShowSignal(iRdNumber);
            }
        }

        /// <summary>
        /// Shows the signal of a single buffer control; the packet is only checked for validity.
        /// </summary>
        private static void ShowSignal_Buffer(ucBuffer b, CMsgPacket packet)
        {
            if (packet.m_bValid == true)
            {
                b.ShowSignal();
            }
        }

        /// <summary>
        /// bHasHookLevel comes from objParam in RunSpecificFunction and is passed through to the
        /// channel unchanged.
        /// </summary>
        private static void ShowDC_VoiceChannel(ucChannel ch, CMsgPacket packet,bool bHasHookLevel)
        {
            if (packet.m_bValid == true)
            {
                ch.ShowDC(bHasHookLevel);
            }
        }

        /// <summary>
        /// bHasVoxLevel comes from objParam in RunSpecificFunction and is passed through to the
        /// channel unchanged.
        /// </summary>
        private static void ShowSignal_VoiceChannel(ucChannel ch, CMsgPacket packet,bool bHasVoxLevel)
        {
            if (packet.m_bValid == true)
            {
                ch.ShowSignal(bHasVoxLevel);
            }
        }

        /// <summary>
        /// Data channels reuse the channel's ShowSignal with the vox-level flag fixed to false.
        /// </summary>
        private static void ShowSignal_DataChannel(ucChannel ch, CMsgPacket packet)
        {
            if (packet.m_bValid == true)
            {
                ch.ShowSignal(false);
            }
        }

        /// <summary>
        /// Applies the level only when the data count equals the count configured for the subject
        /// in the group table. The first item is parsed as the level for the channel at this jumper
        /// and index.
        /// </summary>
        private static void SetVoxLevelFromConfigFile(ucServer s, CMsgPacket packet)
        {
            if (packet.m_listData.Count == CMsgPacket.GetDataCount(frmMain.m_XmlGroupSubjects.GroupList, packet.m_Group.Code.Value, packet.m_Subject.Name))
            {
                s.SetVoxLevelFromConfigFile(packet.m_iCardJumper, packet.m_iIndexValue, Convert.ToInt32(packet.m_listData[0].m_strValue));
            }
        }

        /// <summary>
        /// Same count check and parsing as SetVoxLevelFromConfigFile, applied to the hook level.
        /// </summary>
        private static void SetHookLevelFromConfigFile(ucServer s, CMsgPacket packet)
        {
            if (packet.m_listData.Count == CMsgPacket.GetDataCount(frmMain.m_XmlGroupSubjects.GroupList, packet.m_Group.Code.Value, packet.m_Subject.Name))
            {
                s.SetHookLevelFromConfigFile(packet.m_iCardJumper, packet.m_iIndexValue, Convert.ToInt32(packet.m_listData[0].m_strValue));
            }
        }

        /// <summary>
        /// Per-subject actions. It runs in three modes. The receive decoder passes bReceivedPacket
        /// true and bJustForUI false. The send decoders pass both flags false. SendToService's
        /// non-sending path passes bJustForUI true. ctrl's expected type depends on the case:
        /// ucServer on receive, and ucChannel, ucCard or ucBuffer on send.
        /// </summary>
        private static void RunSpecificFunction(Control parentCtrl, Control ctrl, clsTcpClient tcp, ref CMsgPacket packet,
                                                bool bReceivedPacket,bool bJustForUI, object objParam)
        {
            // The expected data count for this group and subject. Most cases act only when the
            // packet's data count equals it, which guards the index reads that follow.
            int i = CMsgPacket.GetDataCount(frmMain.m_XmlGroupSubjects.GroupList, packet.m_Group.Code.Value, packet.m_Subject.Name);

            switch (packet.m_Subject.Name)
            {
                // Stores the install path from the first data item on the server control.
                case "InstallPath":

                    if (packet.m_listData.Count == i)
                    {
                        string strPath = packet.m_listData[0].m_strValue;
                        ((ucServer)ctrl).SetInstallPath(strPath);
                    }

                    break;
                case "Hook_Adjust":

                    // In UI-only mode, a new packet with subject code 56 and a single data item
                    // "1" is built for the same jumper and index, using the channel control's
                    // subject table.
                    if (bJustForUI == true)
                    {
                        List<CDataStructure> _List = new List<CDataStructure>();
                        _List.Add(CMsgPacket.CreateData(null, ((ucChannel)ctrl).m_XmlGroupSubjects.GroupList, CTFConst.m_GroupCode_NorvivexRecorder, 56, 0, "1"));

                        CMsgPacket packet2 = new CMsgPacket(null, CMsgPacket.eTypeProject.HwClient, CMsgPacket.eTypeProject.HwClient,
                                                            ((ucChannel)ctrl).m_XmlGroupSubjects.GroupList,
                                                            CTFConst.m_GroupCode_NorvivexRecorder, 56, packet.m_iCardJumper, packet.m_iIndexValue,
                                                            false, _List, true);

                        // The new packet is sent with bMustbeSend true, so it goes through the
                        // send decoders and over TCP. objParam is the boxed value true. The
                        // incoming packet itself is not transmitted.
                        SendToService(parentCtrl, ctrl, tcp, packet2, true, true, true);
                    }
                    else
                    {
                        // When the packet comes back from the service, the reported hook level is
                        // applied through the server. In the send-decoder mode this branch does
                        // nothing.
                        if (bReceivedPacket == true)
                        {
                            // A jumper equal to ulong.MaxValue is skipped here and in the cases
                            // below.
                            if (packet.m_iCardJumper != ulong.MaxValue)
                            {
                                SetHookLevelFromConfigFile((ucServer)ctrl, packet);
                            }
                        }
                    }
                    break;
                case "VOX_Adjust":

                    // Same flow as Hook_Adjust, but the new packet uses subject code 50 and the
                    // received value goes to the vox level.
                    if (bJustForUI == true)
                    {
                        List<CDataStructure> _List = new List<CDataStructure>();
                        _List.Add(CMsgPacket.CreateData(null, ((ucChannel)ctrl).m_XmlGroupSubjects.GroupList, CTFConst.m_GroupCode_NorvivexRecorder, 50, 0, "1"));

                        CMsgPacket packet2 = new CMsgPacket(null, CMsgPacket.eTypeProject.HwClient, CMsgPacket.eTypeProject.HwClient,
                                                            ((ucChannel)ctrl).m_XmlGroupSubjects.GroupList,
                                                            CTFConst.m_GroupCode_NorvivexRecorder, 50, packet.m_iCardJumper, packet.m_iIndexValue,
                                                            false, _List, true);

                        SendToService(parentCtrl, ctrl, tcp, packet2, true, true, true);
                    }
                    else
                    {
                        if (bReceivedPacket == true)
                        {
                            if (packet.m_iCardJumper != ulong.MaxValue)
                            {
                                SetVoxLevelFromConfigFile((ucServer)ctrl, packet);
                            }
                        }
                    }
                    break;

                // The direction picks the handler. Received packets go to the server by jumper and
                // index, and outgoing packets go to the channel control directly.
                case "Led":

                    if (packet.m_iCardJumper != ulong.MaxValue)
                    {
                        if (packet.m_listData.Count == i)
                        {
                            if (bReceivedPacket == true)
                            {
                                RunLedFuction_Receive((ucServer)ctrl, packet);
                            }
                            else
                            {
                                RunLedFuction_Send((ucChannel)ctrl, packet);
                            }
                        }
                    }
                    break;

                case "ShowDC":

                    if (packet.m_iCardJumper != ulong.MaxValue)
                    {
                        if (packet.m_listData.Count == i)
                        {
                            // Only the value "1" shows anything. Any other value does nothing, and
                            // there is no hide action in this method.
                            if (packet.m_listData[0].m_strValue == "1")
                            {
                                // objParam must be null or a boxed bool. Null means false, and any
                                // other type makes the cast throw InvalidCastException.
                                ShowDC_VoiceChannel((ucChannel)ctrl, packet, objParam == null ? false : (bool)objParam);
                            }
                        }
                    }
                    break;

                case "ShowSignal":

                    if (packet.m_iCardJumper != ulong.MaxValue)
                    {
                        if (packet.m_listData.Count == i)
                        {
                            if (packet.m_listData[0].m_strValue == "1")
                            {
                                ShowSignal_VoiceChannel((ucChannel)ctrl, packet, objParam == null ? false : (bool)objParam);
                            }
                        }
                    }
                    break;

                case "ShowSignalRdDataChannel":

                    if (packet.m_iCardJumper != ulong.MaxValue)
                    {
                        if (packet.m_listData.Count == i)
                        {
                            if (packet.m_listData[0].m_strValue == "1")
                            {
                                ShowSignal_DataChannel((ucChannel)ctrl, packet);
                            }
                        }
                    }
                    break;

                case "ShowSignalRdBuffer":

                    if (packet.m_iCardJumper != ulong.MaxValue)
                    {
                        if (packet.m_listData.Count == i)
                        {
                            if (packet.m_listData[0].m_strValue == "1")
                            {
                                ShowSignal_Buffer((ucBuffer)ctrl, packet);
                            }
                        }
                    }
                    break;

                case "ShowSignalCardIO":

                    if (packet.m_iCardJumper != ulong.MaxValue)
                    {
                        if (packet.m_listData.Count == i)
                        {
                            // Items 0 and 1 are read after the count check, so the configured
                            // count for this subject must be at least two.
                            int iRdNumber = Convert.ToInt32(packet.m_listData[0].m_strValue);
                            int iStatus = Convert.ToInt32(packet.m_listData[1].m_strValue);

                            if (iStatus == 1)
                            {
                                ShowSignal_BuffCard((ucCard)ctrl, packet, iRdNumber);
                            }
                        }
                    }
                    break;
                // Example: data ("3","1") starts IO reading for number 3, and ("3","0") stops it.
                // Any status other than 1 counts as stop.
                case "CardIO":

                    if (packet.m_iCardJumper != ulong.MaxValue)
                    {
                        if (packet.m_listData.Count == i)
                        {
                            int iRdNumber = Convert.ToInt32(packet.m_listData[0].m_strValue);
                            int iStatus = Convert.ToInt32(packet.m_listData[1].m_strValue);

                            if (iStatus == 1)
                            {
                                StartReadIO((ucCard)ctrl, packet, iRdNumber);
                            }
                            else
                            {
                                StopReadIO((ucCard)ctrl, packet, iRdNumber);
                            }
                        }
                    }

                    break;
                // Same start/stop split as CardIO, applied to saving instead of reading.
                case "SaveCardIO":

                    if (packet.m_iCardJumper != ulong.MaxValue)
                    {
                        if (packet.m_listData.Count == i)
                        {
                            int iRdNumber = Convert.ToInt32(packet.m_listData[0].m_strValue);
                            int iStatus = Convert.ToInt32(packet.m_listData[1].m_strValue);

                            if (iStatus == 1)
                            {
                                StartSaveRd((ucCard)ctrl, packet, iRdNumber);
                            }
                            else
                            {
                                StopSaveRd((ucCard)ctrl, packet, iRdNumber);
                            }
                        }
                    }

                    break;

                // The first data item is the recording file name. The server control plays it live
                // when the channel of this jumper and index asked with OnlinePlay.
                case "RecordingFileName":

                    if (packet.m_iCardJumper != ulong.MaxValue)
                    {
                        if (packet.m_listData.Count == i)
                        {
                            string strFn = packet.m_listData[0].m_strValue;

                            ((ucServer)ctrl).OnlinePlay(packet.m_iCardJumper, packet.m_iIndexValue, strFn);
                        }
                    }
                    break;
                // Subjects without a case are ignored without error.
                default:
                    break;
            }
        }

        /// <summary>
        /// Checks each configured function name in a fixed order and runs every handler whose name
        /// is present. One subject can therefore update the PNG UI, the task manager, the config
        /// display and the message UI for the same packet. ctrl must be a ucServer.
        /// </summary>
        private static void DecodeClientReceiveNonQuestion(Control parentCtrl, Control ctrl, clsTcpClient tcp, ref CMsgPacket packet, object objParam)
        {
            if ((from d in packet.m_Subject.ClientReceiveNonQuestionFunctionsList
                 where d.Name == "ClientPngUi"
                 select d).Any() == true)
            {
                UIPngCommand((ucServer)ctrl, packet);
            }

            if ((from d in packet.m_Subject.ClientReceiveNonQuestionFunctionsList
                 where d.Name == "TaskManager"
                 select d).Any() == true)
            {
                TaskManager((ucServer)ctrl, packet);
            }

            // The config checks use the subject's service-side function lists and require
            // ToConfigFileByService, rather than the client's receive list.
            if ((from d in packet.m_Subject.ServiceReceiveFunctionsList
                 where d.Name == "Client_to_Service_NonQuestion" && d.ToConfigFileByService == true
                 select d).Any() == true)
            {
                // Both the config view and the information view are refreshed, in that order, from
                // the same packet.
                ReadConfig((ucServer)ctrl, packet);
                ReadInformation((ucServer)ctrl, packet);
            }

            if ((from d in packet.m_Subject.ServiceReceiveFunctionsList
                 where d.Name == "Card_to_Service_NonQuestion" && d.ToConfigFileByService == true
                 select d).Any() == true)
            {
                ReadInformation((ucServer)ctrl, packet);
            }

            if ((from d in packet.m_Subject.ServiceSendFunctionsList
                 where d.Name == "Service_to_Client_NonQuestion" && d.ToConfigFileByService == true
                 select d).Any() == true)
            {
                ReadInformation((ucServer)ctrl, packet);
            }

            if ((from d in packet.m_Subject.ClientReceiveNonQuestionFunctionsList
                 where d.Name == "ClientMessageUi"
                 select d).Any() == true)
            {
                MessageUI((ucServer)ctrl, packet);
            }

            if ((from d in packet.m_Subject.ClientReceiveNonQuestionFunctionsList
                 where d.Name == "ReportedWindow"
                 select d).Any() == true)
            {
                ShowReportedWindow((ucServer)ctrl, packet);
            }

            if ((from d in packet.m_Subject.ClientReceiveNonQuestionFunctionsList
                 where d.Name == "SpecificFunction"
                 select d).Any() == true)
            {
                // Runs the subject-specific action last, in received mode, after the display
                // handlers above.
                RunSpecificFunction(parentCtrl, ctrl, tcp,ref packet, true, false, objParam);
            }
        }

        /// <summary>
        /// Send-side decoder for non-question packets. It runs MessageUI and then the
        /// subject-specific action in send mode, depending on the names in the subject's client
        /// send list.
        /// </summary>
        private static void DecodeClientSendNonQuestion(Control parentCtrl, Control ctrl, clsTcpClient tcp, ref CMsgPacket packet, object objParam)
        {
            if ((from d in packet.m_Subject.ClientSendNonQuestionFunctionsList
                 where d.Name == "ClientMessageUi"
                 select d).Any() == true)
            {
                MessageUI((ucServer)ctrl, packet);
            }

            if ((from d in packet.m_Subject.ClientSendNonQuestionFunctionsList
                 where d.Name == "Set_Ui_SendMessage"
                 select d).Any() == true)
            {
            }
            
            if ((from d in packet.m_Subject.ClientSendNonQuestionFunctionsList
                 where d.Name == "SpecificFunction"
                 select d).Any() == true)
            {
                RunSpecificFunction(parentCtrl, ctrl, tcp, ref packet, false, false, objParam);
            }
        }

        /// <summary>
        /// Send-side decoder for question packets. It uses the subject's question list and
        /// otherwise follows the same order as the non-question send decoder.
        /// </summary>
        private static void DecodeClientSendQuestion(Control parentCtrl, Control ctrl, clsTcpClient tcp, ref CMsgPacket packet, object objParam)
        {
            if ((from d in packet.m_Subject.ClientSendQuestionFunctionsList
                 where d.Name == "ClientMessageUi"
                 select d).Any() == true)
            {
                MessageUI((ucServer)ctrl, packet);
            }

            if ((from d in packet.m_Subject.ClientSendQuestionFunctionsList
                 where d.Name == "Get_Ui"
                 select d).Any() == true)
            {
            }

            if ((from d in packet.m_Subject.ClientSendQuestionFunctionsList
                 where d.Name == "Get_Ui_All_ini"
                 select d).Any() == true)
            {
            }

            if ((from d in packet.m_Subject.ClientSendQuestionFunctionsList
                 where d.Name == "SpecificFunction"
                 select d).Any() == true)
            {
                // Runs in send mode, so cases such as Led act on the channel control rather than
                // the server.
                RunSpecificFunction(parentCtrl, ctrl, tcp, ref packet, false, false, objParam);
            }
        }
    }
}
