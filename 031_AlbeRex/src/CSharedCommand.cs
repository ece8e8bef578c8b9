/*
 * Builds the text of command packets for the recorder group, for a given card jumper and channel:
 * hook-status and card-structure queries, off-hook, hook-flash and on-hook control, file play
 * start and stop, and DTMF dialing. Every method follows the same path. It fills a list of
 * CDataStructure entries (name, value, label) and hands it with a message code to a CMsgPacket
 * built from clsMain's shared log manager and group list. It returns m_TextPacket when m_bValid is
 * set. Otherwise it logs an error and returns an empty string, so callers must treat "" as
 * failure.
 */
using System;
using System.Collections.Generic;
using LanriLio;

namespace AlbeRex
{
    class CSharedCommand
    {
        /// <summary>
        /// Asks for a channel's hook status with GetControl and an empty data list. The boolean
        /// argument is true here and in the card-structure query, while every Set builder below
        /// passes false.
        /// </summary>
        public static string CreateSendHookStatusPacket(UInt64 lCardJumper, int iChannelIndex)
        {
            CMsgPacket hMsgPacket = new CMsgPacket(clsMain.m_LogMng, CMsgPacket.eTypeProject.Tfc, CMsgPacket.eTypeProject.Tfc, clsMain.m_XmlGroupSubject.GroupList,
                    CTFConst.m_GroupCode_TelsaRecorder, (int)CCodeMessage_TelsaRecorder.CodeMsg.GetControl, lCardJumper, iChannelIndex, true, (new List<CDataStructure>()), true);

            // CMsgPacket decides validity. The report log records the full packet text when it is
            // built; nothing is transmitted by this method.
            if (hMsgPacket.m_bValid)
            {
                clsMain.m_LogMng.AddReportLog("Sent Packet : " + hMsgPacket.m_TextPacket, 1, (int)eApplicationType.AppType_Telsa_IVR_Server);
                return hMsgPacket.m_TextPacket;
            }
            else
            {
                clsMain.m_LogMng.AddErrorLog("Invalid packet", 1, (int)eApplicationType.AppType_Telsa_IVR_Server);
                return "";
            }
        }

        /// <summary>
        /// Uses the same SetPlay code and the same four fields, in the same order, as
        /// CreatePalyFilePacket. The two differ only in the Status, Mode and FilePath values; here
        /// Status is "0" and FilePath is empty.
        /// </summary>
        public static string CreateSendStopWritePacket(UInt64 lCardJumper, int iChannelIndex)
        {
            List<CDataStructure> aDataList = new List<CDataStructure>();

            aDataList.Add(new CDataStructure("Status", "0", "Stop"));
            aDataList.Add(new CDataStructure("Mode", "0xd5", "Null"));
            aDataList.Add(new CDataStructure("HexData", "0xd5", "Null"));
            aDataList.Add(new CDataStructure("FilePath", "", ""));

            CMsgPacket hMsgPacket = new CMsgPacket(clsMain.m_LogMng, CMsgPacket.eTypeProject.Tfc, CMsgPacket.eTypeProject.Tfc, clsMain.m_XmlGroupSubject.GroupList,
                    CTFConst.m_GroupCode_TelsaRecorder, (int)CCodeMessage_TelsaRecorder.CodeMsg.SetPlay, lCardJumper, iChannelIndex, false, aDataList, true);

            if (hMsgPacket.m_bValid)
            {
                clsMain.m_LogMng.AddReportLog("Sent Packet : " + hMsgPacket.m_TextPacket, 1, (int)eApplicationType.AppType_Telsa_IVR_Server);
                return hMsgPacket.m_TextPacket;
            }
            else
            {
                clsMain.m_LogMng.AddErrorLog("Invalid packet", 1, (int)eApplicationType.AppType_Telsa_IVR_Server);
                return "";
            }
        }

       
        /// <summary>
        /// Sends one Status entry with the SetControl code. The value is HOOKControlCode.OffHook
        /// cast to int and written as a decimal string.
        /// </summary>
        public static string CreateSendIvrOffHookPacket(UInt64 lCardJumper, int iChannelIndex)
        {
            List<CDataStructure> aDataList = new List<CDataStructure>();
            aDataList.Add(new CDataStructure("Status", ((int)CCodeMessage_TelsaRecorder.HOOKControlCode.OffHook).ToString(), "OffHook"));

            CMsgPacket hMsgPacket = new CMsgPacket(clsMain.m_LogMng, CMsgPacket.eTypeProject.Tfc, CMsgPacket.eTypeProject.Tfc, clsMain.m_XmlGroupSubject.GroupList, 
                    CTFConst.m_GroupCode_TelsaRecorder, (int)CCodeMessage_TelsaRecorder.CodeMsg.SetControl, lCardJumper, iChannelIndex, false, aDataList, true);

            if (hMsgPacket.m_bValid)
            {
                clsMain.m_LogMng.AddReportLog("Sent Packet : " + hMsgPacket.m_TextPacket, 1, (int)eApplicationType.AppType_Telsa_IVR_Server);
                return hMsgPacket.m_TextPacket;
            }
            else
            {
                clsMain.m_LogMng.AddErrorLog("Invalid packet", 1, (int)eApplicationType.AppType_Telsa_IVR_Server);
                return "";
            }
        }


        /// <summary>
        /// Has the same shape as the off-hook builder; only the Status value and its label change.
        /// </summary>
        public static string CreateSendIvrHookFlashPacket(UInt64 lCardJumper, int iChannelIndex)
        {
            List<CDataStructure> aDataList = new List<CDataStructure>();
            aDataList.Add(new CDataStructure("Status", ((int)CCodeMessage_TelsaRecorder.HOOKControlCode.HookFlash).ToString(), "HookFlash"));

            CMsgPacket hMsgPacket = new CMsgPacket(clsMain.m_LogMng, CMsgPacket.eTypeProject.Tfc, CMsgPacket.eTypeProject.Tfc, clsMain.m_XmlGroupSubject.GroupList,
                    CTFConst.m_GroupCode_TelsaRecorder, (int)CCodeMessage_TelsaRecorder.CodeMsg.SetControl, lCardJumper, iChannelIndex, false, aDataList, true);

            if (hMsgPacket.m_bValid)
            {
                clsMain.m_LogMng.AddReportLog("Sent Packet : " + hMsgPacket.m_TextPacket, 1, (int)eApplicationType.AppType_Telsa_IVR_Server);
                return hMsgPacket.m_TextPacket;
            }
            else
            {
                clsMain.m_LogMng.AddErrorLog("Invalid packet", 1, (int)eApplicationType.AppType_Telsa_IVR_Server);
                return "";
            }
        }

        public static string CreateSendIvrOnHookPacket(UInt64 lCardJumper, int iChannelIndex)
        {
            List<CDataStructure> aDataList = new List<CDataStructure>();
            // The Status value is the literal "106" rather than one read from HOOKControlCode like
            // the other hook builders, so changes to that enum do not reach this packet.
            aDataList.Add(new CDataStructure("Status", "106", "OnHook"));

            CMsgPacket hMsgPacket = new CMsgPacket(clsMain.m_LogMng, CMsgPacket.eTypeProject.Tfc, CMsgPacket.eTypeProject.Tfc, clsMain.m_XmlGroupSubject.GroupList,
                    CTFConst.m_GroupCode_TelsaRecorder, (int)CCodeMessage_TelsaRecorder.CodeMsg.SetControl, lCardJumper, iChannelIndex, false, aDataList, true);

            if (hMsgPacket.m_bValid)
            {
                clsMain.m_LogMng.AddReportLog("Sent Packet : " + hMsgPacket.m_TextPacket, 1, (int)eApplicationType.AppType_Telsa_IVR_Server);
                return hMsgPacket.m_TextPacket;
            }
            else
            {
                clsMain.m_LogMng.AddErrorLog("Invalid packet", 1, (int)eApplicationType.AppType_Telsa_IVR_Server);
                return "";
            }
        }



        /// <summary>
        /// Starts playback of strPlayFile with SetPlay, Status "1" and Mode "3" (labelled
        /// Once_File). The path is passed through as given, without any check.
        /// </summary>
        public static string CreatePalyFilePacket(UInt64 lCardJumper, int iChannelIndex, string strPlayFile)
        {
            List<CDataStructure> aDataList = new List<CDataStructure>();
            aDataList.Add(new CDataStructure("Status", "1", "Start"));
            aDataList.Add(new CDataStructure("Mode", "3", "Once_File"));
            aDataList.Add(new CDataStructure("HexData", "0xd5", "Null"));
            aDataList.Add(new CDataStructure("FilePath", strPlayFile, ""));

            CMsgPacket hMsgPacket = new CMsgPacket(clsMain.m_LogMng, CMsgPacket.eTypeProject.Tfc, CMsgPacket.eTypeProject.Tfc, clsMain.m_XmlGroupSubject.GroupList,
                    CTFConst.m_GroupCode_TelsaRecorder, (int)CCodeMessage_TelsaRecorder.CodeMsg.SetPlay, lCardJumper, iChannelIndex, false, aDataList, true);


            if (hMsgPacket.m_bValid)
            {
                clsMain.m_LogMng.AddReportLog("Sent Packet : " + hMsgPacket.m_TextPacket, 1, (int)eApplicationType.AppType_Telsa_IVR_Server);
                return hMsgPacket.m_TextPacket;
            }
            else
            {
                clsMain.m_LogMng.AddErrorLog("Invalid packet", 1, (int)eApplicationType.AppType_Telsa_IVR_Server);
                return "";
            }
        }

        public static string CreateSendDtmfPacket(UInt64 lCardJumper, int iChannelIndex, string strNum)
        {
            List<CDataStructure> aDataList = new List<CDataStructure>();
            // Each dial character becomes one "Value" entry, kept in input order. Digits map to
            // themselves, 'A' to 'D' map to 10 to 13, '*' to 14, '#' to 15 and ',' to 16. Any
            // other character, including lowercase letters and spaces, is skipped by the continue.
            // For example, "9,*1x" yields 9, 16, 14, 1, and the 'x' is dropped.
            foreach (char c in strNum)
            {
                switch (c)
                {
                    case '0':
                        aDataList.Add(new CDataStructure("Value", "0", c.ToString()));
                        break;
                    case '1':
                        aDataList.Add(new CDataStructure("Value", "1", c.ToString()));
                        break;
                    case '2':
                        aDataList.Add(new CDataStructure("Value", "2", c.ToString()));
                        break;
                    case '3':
                        aDataList.Add(new CDataStructure("Value", "3", c.ToString()));
                        break;
                    case '4':
                        aDataList.Add(new CDataStructure("Value", "4", c.ToString()));
                        break;
                    case '5':
                        aDataList.Add(new CDataStructure("Value", "5", c.ToString()));
                        break;
                    case '6':
                        aDataList.Add(new CDataStructure("Value", "6", c.ToString()));
                        break;
                    case '7':
                        aDataList.Add(new CDataStructure("Value", "7", c.ToString()));
                        break;
                    case '8':
                        aDataList.Add(new CDataStructure("Value", "8", c.ToString()));
                        break;
                    case '9':
                        aDataList.Add(new CDataStructure("Value", "9", c.ToString()));
                        break;
                    case 'A':
                        aDataList.Add(new CDataStructure("Value", "10", c.ToString()));
                        break;
                    case 'B':
                        aDataList.Add(new CDataStructure("Value", "11", c.ToString()));
                        break;
                    case 'C':
                        aDataList.Add(new CDataStructure("Value", "12", c.ToString()));
                        break;
                    case 'D':
                        aDataList.Add(new CDataStructure("Value", "13", c.ToString()));
                        break;
                    case '*':
                        aDataList.Add(new CDataStructure("Value", "14", c.ToString()));
                        break;
                    case '#':
                        aDataList.Add(new CDataStructure("Value", "15", c.ToString()));
                        break;
                    case ',':
                        aDataList.Add(new CDataStructure("Value", "16", c.ToString()));
                        break;
                    default:
                        continue;
                }
            }

            // An empty strNum, or one whose characters were all skipped, still produces a packet,
            // with an empty data list.
            CMsgPacket hMsgPacket = new CMsgPacket(clsMain.m_LogMng, CMsgPacket.eTypeProject.Tfc, CMsgPacket.eTypeProject.Tfc, clsMain.m_XmlGroupSubject.GroupList,
                    CTFConst.m_GroupCode_TelsaRecorder, (int)CCodeMessage_TelsaRecorder.CodeMsg.SetIVR_SendDTMF, lCardJumper, iChannelIndex, false, aDataList, true);

            if (hMsgPacket.m_bValid)
            {
                clsMain.m_LogMng.AddReportLog("Sent Packet : " + hMsgPacket.m_TextPacket, 1, (int)eApplicationType.AppType_Telsa_IVR_Server);
                return hMsgPacket.m_TextPacket;
            }
            else
            {
                // The error log carries the original dial string, so any skipped characters can
                // still be seen there.
                clsMain.m_LogMng.AddErrorLog("Invalid packet, sending dtmf : " + strNum.ToString(), 1, (int)eApplicationType.AppType_Telsa_IVR_Server);
                return "";
            }
        }

        /// <summary>
        /// Queries a whole card with GetCardStructure, passing -1 as the channel index and an empty
        /// data list. On failure the card jumper is logged in hex through CGeneral.ConvertToHex.
        /// </summary>
        public static string CreateSendCardStructPacket(UInt64 lCardJumper)
        {
            CMsgPacket hMsgPacket = new CMsgPacket(clsMain.m_LogMng, CMsgPacket.eTypeProject.Tfc, CMsgPacket.eTypeProject.Tfc, clsMain.m_XmlGroupSubject.GroupList, CTFConst.m_GroupCode_TelsaRecorder, 
                (int)CCodeMessage_TelsaRecorder.CodeMsg.GetCardStructure, lCardJumper, -1, true, (new List<CDataStructure>()), true);

            if (hMsgPacket.m_bValid)
            {
                clsMain.m_LogMng.AddReportLog("Sent Packet : " + hMsgPacket.m_TextPacket, 1, (int)eApplicationType.AppType_Telsa_IVR_Server);
                return hMsgPacket.m_TextPacket;
            }
            else
            {
                clsMain.m_LogMng.AddErrorLog("Invalid packet, sending CardStruct : " + CGeneral.ConvertToHex(lCardJumper), 1, (int)eApplicationType.AppType_Telsa_IVR_Server);
                return "";
            }
        }
    }
}
