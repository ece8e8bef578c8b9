using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Generals.Models;
using MSILog;

namespace LanriLio
{
    public class CMsgPacket
    {
        public CMsgPacket() { }
        private static readonly object _lock = new object();

        #region  Properties
        public const UInt64 m_iCardJumperInit = 0xFFFFFFFFFFFFFFFF;
        public const Int32 m_iIndexInit = -1;
        public const Int32 m_iAll = 0xFE;

        public enum eTypeProject { eNotImportant, eCard, eServer, eClient,
            HW = eCard, Service = eServer, Client = eClient, eRecorder, ePH, HwClient, ElriRix, Telsa, TelsaRecorder, TelsaTranslator, Tfc, TPHOPCU, AUTO, ALL,
            CentralSubject, Empty, General, SubNetwork, TF_CalCenter, Tc_Level1, XmlFromOtherProject, _3 }
        public String GetProjectString(eTypeProject t)
        {
            switch (t)
            {
                case eTypeProject.eCard: return "Card";
                case eTypeProject.eServer: return "Server";
                case eTypeProject.eClient: return "Client";
                default: return "Non";
            }
        }

        public Boolean m_bValid = true;

        public CXmlStructure.GroupModel m_Group = new CXmlStructure.GroupModel();
        public CXmlStructure.SubjectModel m_Subject = new CXmlStructure.SubjectModel();
        public UInt64 m_iCardJumper;
        public Int32 m_iIndexValue = m_iIndexInit; //For Channel & Voice data
        public Byte[] m_BinaryPacket;

        public List<CDataStructure> m_listData = new List<CDataStructure>();
        public Boolean m_bIsQuestion = false;

        public String m_TextPacket = "";
        public String m_strBinaryPacket = "";
        public List<byte> m_listBinaryData = new List<byte>();

        #endregion

        #region Constructor

        //For Text Protocol_Perform

        public CMsgPacket(MSILog.clsLog log,
                          eTypeProject eCreator,
                          eTypeProject eRefrence,
                          CMsgPacket packet)
        {

            try
            {
                if (log != null) log.AddReportLog(((eCreator == eTypeProject.eNotImportant) ? "" : GetProjectString(eCreator)) + " create__ TextPacket: " + packet.m_TextPacket + ", It is sent by " + GetProjectString(eRefrence), 1, 3);

                m_Group = packet.m_Group;
                m_Subject = packet.m_Subject;
                m_iCardJumper = packet.m_iCardJumper;
                m_iIndexValue = packet.m_iIndexValue;
                m_bIsQuestion = packet.m_bIsQuestion;
                m_listData = packet.m_listData;

                m_TextPacket = packet.m_TextPacket;
                m_BinaryPacket = packet.m_BinaryPacket;
                m_strBinaryPacket = packet.m_strBinaryPacket;
                m_bValid = packet.m_bValid;

            }
            catch (Exception)
            {
                m_bValid = false;
            }
        }

        public CMsgPacket(MSILog.clsLog log,
                          eTypeProject eCreator,
                          eTypeProject eRefrence,
                          List<CXmlStructure.GroupModel> listGroup,
                          Int32 iGroupCode,
                          Int32 iSubjectCode,
                          UInt64 iCardJumper,
                          Int32 iIndexValue,
                          Boolean bIsQuestion,
                          List<CDataStructure> listData,
                          Boolean bDataMustInclude = true)
        {

            String strListData = "";
            try
            {

                foreach (CDataStructure d in listData)
                {
                    if (strListData.Length > 0) strListData += ", ";
                    strListData += (d.m_strName + ":" + ((d.m_strValueName.Length == 0) ? d.m_strValue : d.m_strValueName));
                }

#if!PocketPC
                if (log != null) log.AddReportLog(String.Format("{0} create__ Message GroupCode: {1}, SubjectCode = {2}, CardJumper = {3}, IndexValue = {4}, IsQuestion = {5}, Data = {6}, It is sent by {7}",
                                                    (eCreator == eTypeProject.eNotImportant) ? "" : GetProjectString(eCreator),
                                                     iGroupCode,
                                                     iSubjectCode,
                                                     CGeneral.ConvertToHex(iCardJumper),
                                                     iIndexValue,
                                                     bIsQuestion.ToString(),
                                                     strListData,
                                                     GetProjectString(eRefrence)), 1, 3);
#endif
                m_bValid = true;
                m_Group = GetXmlGroup(log, listGroup, iGroupCode);
                m_Subject = GetXmlSubject(log, m_Group.SubjectList, iSubjectCode);
                m_iCardJumper = iCardJumper;
                m_iIndexValue = iIndexValue;
                m_bIsQuestion = bIsQuestion;
                m_listData = listData;
                m_TextPacket = GetTextMessage(log, bDataMustInclude);
                m_BinaryPacket = GetBinaryMessage(log, bDataMustInclude);
                m_strBinaryPacket = m_BinaryPacket.ToHexStr();
            }
            catch (Exception)
            {
                m_bValid = false;
            }
        }

        //For Text Protocol_Recv

        public CMsgPacket(MSILog.clsLog log,
                          eTypeProject eCreator,
                          eTypeProject eRefrence,
                          List<CXmlStructure.GroupModel> listGroup,
                          String strPacket,
                          Boolean bDataMsutInclude = true)
        {
            try
            {
#if!PocketPC
                if (log != null) log.AddReportLog(((eCreator == eTypeProject.eNotImportant) ? "" : GetProjectString(eCreator)) + " create__ TextMessage: " + strPacket + ", It is sent by " + GetProjectString(eRefrence), 1, 3);
#endif
                m_bValid = true;
                String strTxt = strPacket;
                if (strTxt.EndsWith("."))
                    strTxt = strTxt.Remove(strTxt.Length - 1, 1);
                m_TextPacket = strTxt;
                String[] strTexts = strTxt.Split(new char[] { '|' });
                if (strTexts.Length >= 5)
                {
                    #region Group Name
                    String strGroupName = strTexts[2].Trim();
                    m_Group = GetXmlGroup(log, listGroup, strGroupName);

                    String strXmlSubjectName = strTexts[3].Trim();
                    m_Subject = GetXmlSubject(log, m_Group.SubjectList, strXmlSubjectName);

                    if (strPacket.Contains("xxx"))
                    {
                        m_bValid = false;
                        return;
                    }
                    #endregion //Group Name

                    #region CardJumper
                    String[] strtemps = strTexts[0].Trim().Split(new char[] { ':' });
                    if (strtemps.Length != 2)
                    {
                        m_bValid = false;
                        return;
                    }
                    m_iCardJumper = (strtemps[1] == "-" || strtemps[1] == "") ? m_iCardJumperInit : (strtemps[1].Trim() == "All") ? 0xFE : CGeneral.ConvertToUInt64(strtemps[1].ToString());
                    #endregion

                    #region IndexValue
                    strtemps = strTexts[1].Trim().Split(new char[] { ':' });
                    if (strtemps.Length != 2)
                    {
                        m_bValid = false;
                        return;
                    }
                    m_iIndexValue = ((strtemps[1] == "-" || strtemps[1] == "") ? -1 : (strtemps[1].Trim() == "All") ? m_iAll : Convert.ToInt32(strtemps[1].ToString()));
                    if (!((m_iIndexValue == m_iAll) || ((m_Subject.Index.Name != "Channel") && (m_Subject.Index.Name != "ReadDataChannel") && (m_Subject.Index.Name != "WriteVoiceChannel") && (m_Subject.Index.Name != "WriteDataChannel"))))
                    {
                        m_iIndexValue--;
                    }
                    #endregion

                    #region DataList
                    if (strTexts.Length == 5 && strTexts[4].Trim().ToLower() == "?")
                    {
                        m_bIsQuestion = true;
                    }
                    else
                    {
                        m_bIsQuestion = false;
                        if (bDataMsutInclude)
                        {
                            if (strTexts[4].Trim().Length == 0)
                            {
                            }
                            else
                            {
                                List<String> listStringData = new List<String>();
                                int i = 0;
                                for (i = 0; i < m_Subject.DataList.Count; i++)
                                {
                                    listStringData.Add(strTexts[i + 4].Trim());
                                }
                                for (int j = i + 4; j < strTexts.Length; j++)
                                {
                                    if (j == i + 4) listStringData[i - 1] += " ";
                                    listStringData[i - 1] += "|" + strTexts[j];
                                }

                                m_listData = ConvertStringToDataList(log, m_Subject.Name, m_Subject.DataList, listStringData);
                            }
                        }
                    }
                    #endregion
#if!PocketPC

                    m_BinaryPacket = GetBinaryMessage(log, bDataMsutInclude);

#endif
                    if (m_BinaryPacket != null)
                    {
#if!PocketPC
                        m_strBinaryPacket = m_BinaryPacket.ToHexStr();
#endif

                    }
                }
                else
                {
                    m_bValid = false;
                    if (log != null) log.AddErrorLog("Invalid TextPacket : " + m_TextPacket, 1, 3);
                }
            }
            catch (Exception)
            {
                m_bValid = false;
            }
        }

        //For BinaryProtocol_Recv

        public CMsgPacket(MSILog.clsLog log,
                          eTypeProject eCreator,
                          eTypeProject eRefrence,
                          List<CXmlStructure.GroupModel> listGroup,
                          Byte[] binaryPacket,
                          UInt64 iCardJumper,
                          ref Boolean bMustbeDecode,
                          Boolean bDataMustInclude = true)
        {
            try
            {
                m_bValid = true;
                m_BinaryPacket = binaryPacket;
#if!PocketPC
                m_strBinaryPacket = m_BinaryPacket.ToHexStr();
                if (log != null) log.AddReportLog(((eCreator == eTypeProject.eNotImportant) ? "" : GetProjectString(eCreator)) + " create__ BinaryMessage: " + m_strBinaryPacket + ", CardJumper = " + CGeneral.ConvertToHex(iCardJumper) + ", It is sent by " + GetProjectString(eRefrence), 1, 3);
#endif
                if (binaryPacket.Length >= 1)
                {
                    int i = 0;

                    #region Group
                    Int32 iGroupCode = 0;
                    iGroupCode = Convert.ToInt32(binaryPacket[i]);
                    i++;

                    m_Group = GetXmlGroup(log, listGroup, iGroupCode);
                    #endregion //Group

                    #region Subject
                    string bt1 = Convert.ToString(binaryPacket[i], 2).PadLeft(8, '0');
                    Int32 iSubjectCode;
                    if (bt1[0] == '1')
                    {
                        iSubjectCode = Convert.ToInt32(binaryPacket[i] - 128);
                        m_bIsQuestion = true;
                    }
                    else
                    {
                        iSubjectCode = Convert.ToInt32(binaryPacket[i]);
                        m_bIsQuestion = false;
                    }
                    i++;
                    m_Subject = GetXmlSubject(log, m_Group.SubjectList, iSubjectCode);

                    //DataList
                    for (int j = i; j <= ((m_Subject.Index.Name != "Card" && m_Subject.Index.Name != "Service") ? binaryPacket.Length - 2 : binaryPacket.Length - 1); j++)
                    {
                        m_listBinaryData.Add(binaryPacket[j]);
                    }

                    //IndexValue
                    if (!(m_Subject.Index.Name == "Card" || m_Subject.Index.Name == "Service"))
                    {
                        if (binaryPacket.Length >= 2)
                        {
                            m_iIndexValue = Convert.ToInt32(binaryPacket[binaryPacket.Length - 1]);
                        }
                        else
                        {
                        }
                    }
                    #endregion //Subject

                    m_iCardJumper = iCardJumper;
                    bMustbeDecode = CheckMustBeDecoded();
                    if (bMustbeDecode && !m_bIsQuestion)
                    {
                        m_listData = ConvertBinaryArrayToDataList(log, m_Subject.Name, m_Subject.DataList, m_listBinaryData);
                    }
                    bool bb = m_bValid;
                    m_TextPacket = GetTextMessage(log, bMustbeDecode);
                    m_bValid = bb;

                }
                else
                {
                    m_bValid = false;
                    if (log != null) log.AddErrorLog("Invalid BinaryPacket: " + m_strBinaryPacket, 1, 3);
                }
            }
            catch (Exception)
            {
                m_bValid = false;
            }
        }

        //For Splitable Messages that sent in multiple packet

        public CMsgPacket(MSILog.clsLog log,
                          eTypeProject eCreator,
                          eTypeProject eRefrence,
                          CMsgPacket splitablePacket1,
                          List<byte> listBinaryDataArrayOfPacket2,
                          ref bool bMustBeDecode)
        {
            try
            {
#if!PocketPC
                if (log != null) log.AddReportLog(((eCreator == eTypeProject.eNotImportant) ? "" : GetProjectString(eCreator)) + " create__ SplitablePacket: " + splitablePacket1.m_TextPacket + ", BinaryDataOfPacket2 = " + listBinaryDataArrayOfPacket2.ToHexStr() + ", It is sent by " + GetProjectString(eRefrence), 1, 3);
#endif
                m_listData.Clear();
                m_Group = splitablePacket1.m_Group;
                m_Subject = splitablePacket1.m_Subject;
                m_iCardJumper = splitablePacket1.m_iCardJumper;
                m_iIndexValue = splitablePacket1.m_iIndexValue;
                m_bIsQuestion = splitablePacket1.m_bIsQuestion;

                for (int i = 0; i < splitablePacket1.m_listBinaryData.Count; i++)
                {
                    m_listBinaryData.Add(splitablePacket1.m_listBinaryData[i]);
                }
                for (int i = 0; i < listBinaryDataArrayOfPacket2.Count; i++)
                {
                    m_listBinaryData.Add(listBinaryDataArrayOfPacket2[i]);
                }

                int sum = 0;
                for (int i = 0; i < m_Subject.DataList.Count; i++)
                {
                    sum += m_Subject.DataList[i].DataTypeSize;
                }
                bMustBeDecode = (System.Convert.ToInt32(sum) == m_listBinaryData.Count()); //Must be Decoded

                if (bMustBeDecode)
                {
                    m_listData = ConvertBinaryArrayToDataList(log, m_Subject.Name, m_Subject.DataList, m_listBinaryData);
                    m_TextPacket = GetTextMessage(log, true);
#if!PocketPC
                    m_BinaryPacket = GetBinaryMessage(log, true);
                    m_strBinaryPacket = m_BinaryPacket.ToHexStr();
#endif
                }
            }
            catch (Exception)
            {
                m_bValid = false;
            }
        }

        //For Series Messages that sent in multiple packets

        public CMsgPacket(MSILog.clsLog log,
                          eTypeProject eCreator,
                          eTypeProject eRefrence,
                          CMsgPacket seriesPacket1,
                          CMsgPacket seriesPacket2,
                          ref bool bMustBeDecode)
        {
            try
            {
#if!PocketPC
                if (log != null) log.AddReportLog(" " + ((eCreator == eTypeProject.eNotImportant) ? "" : GetProjectString(eCreator)) + " create__ SeriesPacket: " + seriesPacket1.m_TextPacket + ", SeriesPacket2 = " + seriesPacket2.m_TextPacket + ", It is sent by " + GetProjectString(eRefrence), 1, 3);
#endif
                m_listData.Clear();
                m_Group = seriesPacket1.m_Group;
                m_Subject = seriesPacket1.m_Subject;
                m_iCardJumper = seriesPacket1.m_iCardJumper;
                m_iIndexValue = seriesPacket1.m_iIndexValue;
                m_bIsQuestion = seriesPacket1.m_bIsQuestion;
                int i = 0, variablePos = 0, variableLen = 0, position = 0;

                #region Copy seriesPacket1
                for (int j = 0; j < seriesPacket1.m_listBinaryData.Count; j++)
                {
                    m_listBinaryData.Add(seriesPacket1.m_listBinaryData[j]);
                }
                #endregion
                #region Find start postion of last data in seriesPacket1
                for (i = 0, variablePos = 0, variableLen = 0, position = 0; position < m_listBinaryData.Count;)
                {
                    if (m_Subject.DataList[i].IsVariable)
                    {
                        variablePos = position;
                        variableLen = (int)m_listBinaryData[variablePos];
                        position++;
                        position += (m_Subject.DataList[i].DataTypeSize * variableLen);
                    }
                    else
                        position += m_Subject.DataList[i].DataTypeSize;
                    i++;
                }
                #endregion
                #region last data of seriesPacket1 is CHAR-STRING
                int lastDataSizeOfSP2 = m_Subject.DataList[m_Subject.DataList.Count - 1].DataTypeSize;
                for (int j = seriesPacket2.m_listBinaryData.Count - lastDataSizeOfSP2; j < seriesPacket2.m_listBinaryData.Count; j++)
                {
                    m_listBinaryData.Add(seriesPacket2.m_listBinaryData[j]);
                }
                //add 1 to length of last string char
                if (m_Subject.DataList[m_Subject.DataList.Count - 1].IsVariable)
                {
                    int length = m_listBinaryData[variablePos];
                    length++;
                    m_listBinaryData[variablePos] = (byte)length;
                }
                #endregion //last data of seriesPacket1 is CHAR-STRING

                bMustBeDecode = CheckMustBeDecoded(); //Must be Decoded
                if (bMustBeDecode)
                {
                    m_listData = ConvertBinaryArrayToDataList(log, m_Subject.Name, m_Subject.DataList, m_listBinaryData);
                    m_TextPacket = GetTextMessage(log, true);
#if!PocketPC
                    m_BinaryPacket = GetBinaryMessage(log, true);
                    m_strBinaryPacket = m_BinaryPacket.ToHexStr();
#endif
                }
            }
            catch (Exception)
            {
                m_bValid = false;
            }
        }
        #endregion

        #region Get Information fron Xml Definition
        private static CXmlStructure.GroupModel GetXmlGroup(MSILog.clsLog log, List<CXmlStructure.GroupModel> ListGroup, int iGroupCode)
        {
            CXmlStructure.GroupModel group = ListGroup.FirstOrDefault(d => d.Code.Value == iGroupCode);

            if (group == null)
            {
#if!PocketPC
                if (log != null) log.AddErrorLog("Group Defenition Does not Exist In THW64Message.xml File. Group Code = " + iGroupCode.ToString(), 1, 3);
#endif
            }
            return group;
        }
        private static CXmlStructure.GroupModel GetXmlGroup(MSILog.clsLog log, List<CXmlStructure.GroupModel> ListGroup, String strGroupName)
        {
            CXmlStructure.GroupModel group = ListGroup.FirstOrDefault(d => d.Name == strGroupName);

            if (group == null)
            {
#if!PocketPC
                if (log != null) log.AddErrorLog("Group Defenition Does not Exist In THW64Message.xml File. Group Name = " + strGroupName, 1, 3);
#endif
            }

            return group;
        }

        private static CXmlStructure.SubjectModel GetXmlSubject(MSILog.clsLog log, List<CXmlStructure.SubjectModel> listSubject, int iSubjectCode)
        {
            CXmlStructure.SubjectModel subject = listSubject.FirstOrDefault(d => d.Code == iSubjectCode);

            if (subject == null)
            {
#if!PocketPC
                if (log != null) log.AddErrorLog("Subject Defenition Does not Exist In THW64Message.xml File. Subject Code = " + iSubjectCode.ToString(), 1, 3);
#endif
            }
            return subject;
        }
        private static CXmlStructure.SubjectModel GetXmlSubject(MSILog.clsLog log, List<CXmlStructure.SubjectModel> listSubject, String strSubjectName)
        {
            CXmlStructure.SubjectModel subject = listSubject.FirstOrDefault(d => d.Name == strSubjectName);

            if (subject == null)
            {
#if!PocketPC
                if (log != null) log.AddErrorLog("Subject Defenition Does not Exist In THW64Message.xml File. Subject Code = " + strSubjectName, 1, 3);
#endif
            }

            return subject;
        }
        #endregion //Get Information from Xml Definition

        #region static Methods

        public static String ConvertTextMessageToGeneral(String strTextMessage)
        {
            String strGeneral = "";
            String[] strTexts = strTextMessage.Split(new char[] { '|' });
            if (strTexts.Length >= 2)
            {
                String[] strtemps = strTexts[0].Trim().Split(new char[] { ':' });
                strGeneral += (strtemps[0].Trim() + ":xxx" + " | ");

                strtemps = strTexts[1].Trim().Split(new char[] { ':' });
                strGeneral += (strtemps[0].Trim() + ":xxx" + " | ");

                for (int i = 2; i < strTexts.Length; i++)
                {
                    if (i == strTexts.Length - 1)
                    {
                        strGeneral += strTexts[i].Trim();
                    }
                    else
                    {
                        strGeneral += (strTexts[i].Trim() + " | ");
                    }
                }
            }

            return strGeneral;
        }

        public static String ConvertGeneralToTextMessage(CXmlStructure.SubjectXmlDoc list,
                                                         String strGeneralMessage,
                                                         String strCard,
                                                         String strRdVoiceChannel,
                                                         String strWrVoiceChannel,
                                                         String strRdDataChannel,
                                                         String strWrDataChannel,
                                                         String strRdBuffer,
                                                         String strWrBuffer)
        {
            String strTextMessage = "";
            String[] strTexts = strGeneralMessage.Split(new char[] { '|' });
            if (strTexts.Length >= 4)
            {
                CXmlStructure.GroupModel group = list.GroupList.FirstOrDefault(d => d.Name.ToUpper() == strTexts[2].Trim().ToUpper());
                if (group != null)
                {
                    CXmlStructure.SubjectModel subject = group.SubjectList.FirstOrDefault(d => d.Name.ToUpper() == strTexts[3].Trim().ToUpper());
                    if (subject != null)
                    {
                        switch (subject.Index.Name)
                        {
                            case "Card":
                                strTextMessage += "Card:" + CGeneral.ConvertToHex(Convert.ToUInt64(strCard)) + " | Channel:- | ";
                                break;
                            case "Service":
                                strTextMessage += "Card:- | Service:- | ";
                                break;
                            case "Channel":
                                strTextMessage += "Card:" + CGeneral.ConvertToHex(Convert.ToUInt64(strCard)) + " | " + "Channel" + ":" + (Convert.ToInt32(strRdVoiceChannel) + 1) + " | ";
                                break;
                            case "ReadDataChannel":
                                strTextMessage += "Card:" + CGeneral.ConvertToHex(Convert.ToUInt64(strCard)) + " | " + "Channel" + ":" + (Convert.ToInt32(strRdDataChannel) + 1) + " | ";
                                break;
                            case "WriteVoiceChannel":
                                strTextMessage += "Card:" + CGeneral.ConvertToHex(Convert.ToUInt64(strCard)) + " | " + "Channel" + ":" + (Convert.ToInt32(strWrVoiceChannel) + 1) + " | ";
                                break;
                            case "WriteDataChannel":
                                strTextMessage += "Card:" + CGeneral.ConvertToHex(Convert.ToUInt64(strCard)) + " | " + "Channel" + ":" + (Convert.ToInt32(strWrDataChannel) + 1) + " | ";
                                break;
                            case "RdBuffer":
                                strTextMessage += "Card:" + CGeneral.ConvertToHex(Convert.ToUInt64(strCard)) + " | " + "Channel" + ":" + (Convert.ToInt32(strRdBuffer)) + " | ";
                                break;
                            case "WrBuffer":
                                strTextMessage += "Card:" + CGeneral.ConvertToHex(Convert.ToUInt64(strCard)) + " | " + "Channel" + ":" + (Convert.ToInt32(strWrBuffer)) + " | ";
                                break;
                        }
                    }
                }

                for (int i = 2; i < strTexts.Length; i++)
                {
                    if (i == strTexts.Length - 1)
                    {
                        strTextMessage += strTexts[i].Trim();
                    }
                    else
                    {
                        strTextMessage += (strTexts[i].Trim() + " | ");
                    }
                }
            }

            return strTextMessage;
        }

        private String GetTextMessage(MSILog.clsLog log, Boolean bDataMustInclude)
        {
            try
            {
                if (m_bValid)
                {
                    String strtemp = "";
                    if (m_Subject.Index.Name == "Service")
                    {
                        strtemp = "Service:-";
                    }
                    else if (m_Subject.Index.Name == "Card")
                    {
                        strtemp = "Channel:-";
                    }

                    else if (m_Subject.Index.Name == "Channel" ||
                             m_Subject.Index.Name == "ReadDataChannel" ||
                             m_Subject.Index.Name == "WriteDataChannel" ||
                             m_Subject.Index.Name == "WriteVoiceChannel")
                    {
                        strtemp = "Channel:" + ((m_iIndexValue == -1) ? "-" : (m_iIndexValue == m_iAll) ? "All" : (m_iIndexValue + 1).ToString());
                    }
                    else
                    {
                        strtemp = m_Subject.Index.Name + ":" + ((m_iIndexValue == -1) ? "-" : (m_iIndexValue == m_iAll) ? "All" : m_iIndexValue.ToString());
                    }
                    String strResult = "Card:" + ((m_iCardJumper == m_iCardJumperInit) ? "-" : (m_iCardJumper == 0xFE) ? "All" : CGeneral.ConvertToHex(m_iCardJumper)) + " | " + strtemp + " | " + m_Group.Name + " | " + m_Subject.Name + " | ";

                    if (m_bIsQuestion)
                    {
                        strResult += "?";
                    }
                    else
                    {
                        if (bDataMustInclude)
                        {
                            strResult += ConvertDataListToString(log, m_Subject.Name, m_Subject.DataList, m_listData);
                        }
                    }
                    return strResult;
                }
            }
            catch (Exception ex)
            {
                m_bValid = false;
#if!PocketPC
                if (log != null) log.AddExceptionLog("Create Text packet, ex: " + ex.Message, 1, 3);
#endif
            }

            return "";
        }

        private Byte[] GetBinaryMessage(MSILog.clsLog log, Boolean bDataMustInclude)
        {
            List<byte> binaryPacket = new List<byte>();
            binaryPacket.Add(Convert.ToByte(m_Group.Code.Value));

            if (m_bIsQuestion)
            {
                binaryPacket.Add(Convert.ToByte(m_Subject.Code + 128));
            }
            else
            {
                binaryPacket.Add(Convert.ToByte(m_Subject.Code));
            }

            if (!m_bIsQuestion && bDataMustInclude)
            {
                CDataStructure previousData = null;
                Int32 iValueListIndex = 0;
                Int32 iLenghtFieldIndex = 0;
                byte bLenght = 0;

                for (int iDataIndex = 0; iDataIndex < m_Subject.DataList.Count; iDataIndex++)
                {
                    if (m_Subject.DataList[iDataIndex].IsVariable)
                    {
                        iLenghtFieldIndex = binaryPacket.Count;
                        binaryPacket.Add((Byte)0);
                        bLenght = 0;

                        while (iValueListIndex < m_listData.Count)
                        {
                            if (m_Subject.DataList[iDataIndex].Name != m_listData[iValueListIndex].m_strName)
                                break;

                            bLenght++;
                            binaryPacket.AddRange(ConvertDataListToBinaryList(log, m_Subject.Name, previousData, m_listData[iValueListIndex], m_Subject.DataList[iDataIndex]));
                            iValueListIndex++;
                        }

                        binaryPacket[iLenghtFieldIndex] = bLenght;
                        if (iValueListIndex > 0) previousData = m_listData[iValueListIndex - 1];
                    }
                    else
                    {
                        binaryPacket.AddRange(ConvertDataListToBinaryList(log, m_Subject.Name, previousData, m_listData[iValueListIndex], m_Subject.DataList[iDataIndex]));
                        previousData = m_listData[iValueListIndex];
                        iValueListIndex++;
                    }
                }
            }

            if (!(m_Subject.Index.Name == "Card" || m_Subject.Index.Name == "Service"))
            {
                binaryPacket.Add(Convert.ToByte(m_iIndexValue));
            }

            Byte[] btBinaryMessage = new byte[binaryPacket.Count];
            for (int i = 0; i < binaryPacket.Count; i++)
            {
                btBinaryMessage[i] = binaryPacket[i];
            }
            return btBinaryMessage;
        }

        #region Convert DataList to Message

        private static String ConvertDataListToString(MSILog.clsLog log, String strSubjectName, List<CXmlStructure.DataModel> listDataModel, List<CDataStructure> listData)
        {
            String strText = "";
            int iValueListIndex = 0;
            CDataStructure previousData = null;

            try
            {
                for (int iDataModelIndex = 0; iDataModelIndex < listDataModel.Count; iDataModelIndex++)
                {
                    if (iValueListIndex > 0) strText += " | ";
                    strText += (listDataModel[iDataModelIndex].Name + ": ");

                    if (listDataModel[iDataModelIndex].IsVariable)
                    {
                        String strValue = "";
                        while (iValueListIndex < listData.Count)
                        {
                            if (listDataModel[iDataModelIndex].Name != listData[iValueListIndex].m_strName)
                                break;

                            if (strValue.Length > 0)
                            {
                                if (listDataModel[iDataModelIndex].DataType.Name.ToUpper() != "CHAR")
                                {
                                    strValue += ",";
                                }
                            }

                            String strDataValue = "";

                            if (listData[iValueListIndex].m_strValueName.Length != 0)
                            {
                                strDataValue = listData[iValueListIndex].m_strValueName;
                            }
                            else
                            {
                                if (listDataModel[iDataModelIndex].DataType.Name.ToUpper() == "HEXBYTE" ||
                                    listDataModel[iDataModelIndex].DataType.Name.ToUpper() == "HEXBYTE2" ||
                                    listDataModel[iDataModelIndex].DataType.Name.ToUpper() == "HEXBYTE3" ||
                                    listDataModel[iDataModelIndex].DataType.Name.ToUpper() == "HEXBYTE4" ||
                                    listDataModel[iDataModelIndex].DataType.Name.ToUpper() == "HEXBYTE5" ||
                                    listDataModel[iDataModelIndex].DataType.Name.ToUpper() == "HEXBYTE6" ||
                                    listDataModel[iDataModelIndex].DataType.Name.ToUpper() == "HEXBYTE7" ||
                                    listDataModel[iDataModelIndex].DataType.Name.ToUpper() == "HEXBYTE8")
                                {
                                    if (listData[iValueListIndex].m_strValue.ToLower().StartsWith("0x"))
                                    {
                                        strDataValue = listData[iValueListIndex].m_strValue;
                                    }
                                    else
                                    {
                                        strDataValue = CGeneral.ConvertToHex(Convert.ToInt64(listData[iValueListIndex].m_strValue));
                                    }
                                }
                                else
                                {
                                    strDataValue = listData[iValueListIndex].m_strValue;
                                }
                            }

                            strValue += strDataValue;

                            previousData = listData[iValueListIndex];
                            iValueListIndex++;
                        }
                        strText += strValue;
                    }
                    else
                    {
                        String strDataValue = "";

                        if (listData[iValueListIndex].m_strValueName.Length != 0)
                        {
                            strDataValue = listData[iValueListIndex].m_strValueName;
                            strText += strDataValue;
                        }
                        else
                        {
                            if (listDataModel[iDataModelIndex].DataType.Name.ToUpper() == "BITFIELD_8")
                            {
                                if (listData[iValueListIndex].m_listBitField.Count == 0)
                                {
                                    strText += listData[iValueListIndex].m_strValue;
                                }
                                else
                                {
                                    strText += "(";
                                    if (listDataModel[iDataModelIndex].ConditionalBitFieldList.Count > 0)
                                    {
                                        strText += ConvertDataListToString(log, strSubjectName, FindeBitFieldDataModel(listDataModel[iDataModelIndex].ConditionalBitFieldList, previousData), listData[iValueListIndex].m_listBitField);
                                    }
                                    else if (listDataModel[iDataModelIndex].BitFieldList.Count > 0)
                                    {

                                        strText += ConvertDataListToString(log, strSubjectName, listDataModel[iDataModelIndex].BitFieldList, listData[iValueListIndex].m_listBitField);
                                    }
                                    strText += ")";
                                }
                            }
                            else
                            {
                                if (listData[iValueListIndex].m_strValueName.Length != 0)
                                {
                                    strDataValue = listData[iValueListIndex].m_strValueName;
                                }
                                else
                                {
                                    if (listDataModel[iDataModelIndex].DataType.Name.ToUpper() == "HEXBYTE" ||
                                        listDataModel[iDataModelIndex].DataType.Name.ToUpper() == "HEXBYTE2" ||
                                        listDataModel[iDataModelIndex].DataType.Name.ToUpper() == "HEXBYTE3" ||
                                        listDataModel[iDataModelIndex].DataType.Name.ToUpper() == "HEXBYTE4" ||
                                        listDataModel[iDataModelIndex].DataType.Name.ToUpper() == "HEXBYTE5" ||
                                        listDataModel[iDataModelIndex].DataType.Name.ToUpper() == "HEXBYTE6" ||
                                        listDataModel[iDataModelIndex].DataType.Name.ToUpper() == "HEXBYTE7" ||
                                        listDataModel[iDataModelIndex].DataType.Name.ToUpper() == "HEXBYTE8")
                                    {
                                        if (listData[iValueListIndex].m_strValue.ToLower().StartsWith("0x"))
                                        {
                                            strDataValue = listData[iValueListIndex].m_strValue;
                                        }
                                        else
                                        {
                                            strDataValue = CGeneral.ConvertToHex(Convert.ToInt64(listData[iValueListIndex].m_strValue));
                                        }
                                    }
                                    else
                                    {
                                        strDataValue = listData[iValueListIndex].m_strValue;
                                    }
                                }
                                strText += strDataValue;
                            }
                        }
                        previousData = listData[iValueListIndex];
                        iValueListIndex++;
                    }
                }
            }
            catch (Exception ex)
            {
#if!PocketPC
                if (log != null)
                {
                    log.AddExceptionLog("Error in Convert DataList to Text, " + strSubjectName + ", " + ex.Message, 1, 3);
                }
#endif
            }

            return strText;
        }

        private List<byte> ConvertDataListToBinaryList(MSILog.clsLog log, String strSubjectName, CDataStructure previousData, CDataStructure data, CXmlStructure.DataModel dataModel)
        {
            List<byte> listBinary = new List<byte>();

            {
                String strValue = (data.m_strValue.ToLower() == "unknown") ? "" : data.m_strValue;

                if (strValue.ToLower().StartsWith("0x"))
                {
                    strValue = CGeneral.ConvertToInt64(strValue).ToString();
                }
                if (strValue.Length == 0) strValue = "0";

                try
                {
                    String strDataType = dataModel.DataType.Name.ToUpper();

                    switch (strDataType)
                    {
                        case "BYTE":
                            {
                                listBinary.Add(Convert.ToByte(strValue));
                                break;
                            }
                        case "CHAR":
                            {
                                listBinary.Add((BitConverter.GetBytes(Convert.ToChar(strValue)))[0]);
                                break;
                            }
                        case "SBYTE":
                            {
                                listBinary.Add((byte)Convert.ToSByte(strValue));
                                break;
                            }
                        case "INT16":
                            {
                                byte[] intBytes = BitConverter.GetBytes(Convert.ToInt16(strValue));
                                listBinary.Add(intBytes[1]);
                                listBinary.Add(intBytes[0]);
                                break;
                            }
                        case "INT32":
                            {
                                byte[] intBytes = BitConverter.GetBytes(Convert.ToInt32(strValue));
                                listBinary.Add(intBytes[3]);
                                listBinary.Add(intBytes[2]);
                                listBinary.Add(intBytes[1]);
                                listBinary.Add(intBytes[0]);
                                break;
                            }
                        case "INT64":
                            {
                                byte[] intBytes = BitConverter.GetBytes(Convert.ToInt64(strValue));
                                listBinary.Add(intBytes[7]);
                                listBinary.Add(intBytes[6]);
                                listBinary.Add(intBytes[5]);
                                listBinary.Add(intBytes[4]);
                                listBinary.Add(intBytes[3]);
                                listBinary.Add(intBytes[2]);
                                listBinary.Add(intBytes[1]);
                                listBinary.Add(intBytes[0]);
                                break;
                            }
                        case "UINT16":
                            {
                                byte[] intBytes = BitConverter.GetBytes(Convert.ToUInt16(strValue));
                                listBinary.Add(intBytes[1]);
                                listBinary.Add(intBytes[0]);
                                break;
                            }
                        case "UINT32":
                            {
                                byte[] intBytes = BitConverter.GetBytes(Convert.ToUInt32(strValue));
                                listBinary.Add(intBytes[3]);
                                listBinary.Add(intBytes[2]);
                                listBinary.Add(intBytes[1]);
                                listBinary.Add(intBytes[0]);
                                break;
                            }
                        case "UINT64":
                            {
                                byte[] intBytes = BitConverter.GetBytes(Convert.ToUInt64(strValue));
                                listBinary.Add(intBytes[7]);
                                listBinary.Add(intBytes[6]);
                                listBinary.Add(intBytes[5]);
                                listBinary.Add(intBytes[4]);
                                listBinary.Add(intBytes[3]);
                                listBinary.Add(intBytes[2]);
                                listBinary.Add(intBytes[1]);
                                listBinary.Add(intBytes[0]);
                                break;
                            }
                        case "BITFIELD_8":
                            {
                                if (dataModel.ConditionalBitFieldList.Count > 0)
                                {
                                    CXmlStructure.ConditionalBitFeildModel con = dataModel.ConditionalBitFieldList.FirstOrDefault(d => d.Name == previousData.m_strValueName);
                                    if (con != null)
                                    {
                                        listBinary.Add(ConvertListBitFeildDataToByte(con.DataList, data.m_listBitField));
                                    }
                                }

                                else if (dataModel.BitFieldList.Count > 0)
                                {
                                    listBinary.Add(Convert.ToByte(strValue));
                                }
                                break;
                            }
                        case "HEXBYTE":
                            {
                                listBinary.Add(Convert.ToByte(strValue));
                                break;
                            }
                        case "HEXBYTE2":
                            {
                                byte[] intBytes = BitConverter.GetBytes(Convert.ToInt16(strValue));
                                listBinary.Add(intBytes[1]);
                                listBinary.Add(intBytes[0]);
                                break;
                            }
                        case "HEXBYTE3":
                            {
                                byte[] intBytes = BitConverter.GetBytes(Convert.ToInt32(strValue));
                                listBinary.Add(intBytes[2]);
                                listBinary.Add(intBytes[1]);
                                listBinary.Add(intBytes[0]);
                                break;
                            }
                        case "HEXBYTE4":
                            {
                                byte[] intBytes = BitConverter.GetBytes(Convert.ToInt32(strValue));
                                listBinary.Add(intBytes[3]);
                                listBinary.Add(intBytes[2]);
                                listBinary.Add(intBytes[1]);
                                listBinary.Add(intBytes[0]);
                                break;
                            }
                        case "HEXBYTE5":
                            {
                                byte[] intBytes = BitConverter.GetBytes(Convert.ToInt64(strValue));
                                listBinary.Add(intBytes[4]);
                                listBinary.Add(intBytes[3]);
                                listBinary.Add(intBytes[2]);
                                listBinary.Add(intBytes[1]);
                                listBinary.Add(intBytes[0]);
                                break;
                            }
                        case "HEXBYTE6":
                            {
                                byte[] intBytes = BitConverter.GetBytes(Convert.ToInt64(strValue));
                                listBinary.Add(intBytes[5]);
                                listBinary.Add(intBytes[4]);
                                listBinary.Add(intBytes[3]);
                                listBinary.Add(intBytes[2]);
                                listBinary.Add(intBytes[1]);
                                listBinary.Add(intBytes[0]);
                                break;
                            }
                        case "HEXBYTE7":
                            {
                                byte[] intBytes = BitConverter.GetBytes(Convert.ToInt64(strValue));
                                listBinary.Add(intBytes[6]);
                                listBinary.Add(intBytes[5]);
                                listBinary.Add(intBytes[4]);
                                listBinary.Add(intBytes[3]);
                                listBinary.Add(intBytes[2]);
                                listBinary.Add(intBytes[1]);
                                listBinary.Add(intBytes[0]);
                                break;
                            }
                        case "HEXBYTE8":
                            {
                                byte[] intBytes = BitConverter.GetBytes(Convert.ToInt64(strValue));
                                listBinary.Add(intBytes[7]);
                                listBinary.Add(intBytes[6]);
                                listBinary.Add(intBytes[5]);
                                listBinary.Add(intBytes[4]);
                                listBinary.Add(intBytes[3]);
                                listBinary.Add(intBytes[2]);
                                listBinary.Add(intBytes[1]);
                                listBinary.Add(intBytes[0]);
                                break;
                            }
                        case "STRING":
                            {
                                byte[] btTemp = ASCIIEncoding.ASCII.GetBytes(strValue);
                                foreach (byte b in btTemp)
                                {
                                    listBinary.Add(b);
                                }
                                break;
                            }
                        case "FILENAME":
                            {
                                byte[] btTemp = ASCIIEncoding.ASCII.GetBytes(strValue);
                                foreach (byte b in btTemp)
                                {
                                    listBinary.Add(b);
                                }
                                break;
                            }
                        default:
                            {
                                m_bValid = false;
                                break;
                            }
                    }
                }
                catch (Exception ex)
                {
                    m_bValid = false;
#if!PocketPC
                    if (log != null)
                    {
                        log.AddExceptionLog("k_Error in Convert DataList to Binary, " + strSubjectName + ", " + dataModel.DataType.Name.ToUpper() + ", " + strValue + ", " + ex.Message, 1, 3);
                    }
#endif
                }
            }

            return listBinary;
        }

        #endregion  //Convert DataList to Message

        #region Convert Message to DataList

        private static List<CDataStructure> ConvertStringToDataList(MSILog.clsLog log, String strSubjectName, List<CXmlStructure.DataModel> listDataModel, List<String> listStringData)
        {
            List<CDataStructure> listValue = new List<CDataStructure>();
            CDataStructure previousData = null;

            try
            {
                for (int i = 0, j = 0; i < listDataModel.Count; i++, j++)
                {
                    String strTemp = listStringData[j];

                    if (listDataModel[i].IsVariable)
                    {
                        String[] value = strTemp.Split(new char[] { ':' });
                        if (listDataModel[i].DataType.Name.ToUpper() == "CHAR")
                        {
                            String strStringVar = value[1].Trim();
                            for (int k = 0; k < strStringVar.Length; k++)
                            {
                                listValue.Add(CreateData(listDataModel[i], strStringVar[k].ToString(), null));
                            }
                        }
                        else
                        {
                            String[] strData = value[1].Trim().Split(new char[] { ',' });
                            for (int k = 0; k < strData.Length; k++)
                            {
                                listValue.Add(CreateData(listDataModel[i], strData[k].Trim(), null));
                            }
                        }
                    }
                    else
                    {
                        if (listDataModel[i].ConditionalBitFieldList.Count > 0 || listDataModel[i].BitFieldList.Count > 0)
                        {
                            int index = strTemp.IndexOf(':');
                            String strDataName = strTemp.Substring(0, (int)index);
                            strTemp = strTemp.Replace(strDataName + ":", "");

                            if (strTemp.Contains(")") && strTemp.Contains(")"))
                            {
                                strTemp = strTemp.Replace("(", "").Replace(")", "").Trim();
                                String[] strBits = strTemp.Split(new char[] { '|' });
                                List<String> strBitField = new List<String>();
                                for (int k = 0; k < strBits.Length; k++)
                                {
                                    strBitField.Add(strBits[k].Trim());
                                }

                                List<CXmlStructure.DataModel> dataMdodel;
                                if (listDataModel[i].ConditionalBitFieldList.Count > 0)
                                {
                                    dataMdodel = FindeBitFieldDataModel(listDataModel[i].ConditionalBitFieldList, previousData);
                                    List<CDataStructure> listData = ConvertStringToDataList(log, strSubjectName, dataMdodel, strBitField);
                                    String strValue = ConvertListBitFeildDataToByte(dataMdodel, listData).ToString();
                                    listValue.Add(new CDataStructure(listDataModel[i].Name, strValue, "", listData));
                                }
                                else if (listDataModel[i].BitFieldList.Count > 0)
                                {
                                    List<CDataStructure> listData = ConvertStringToDataList(log, strSubjectName, listDataModel[i].BitFieldList, strBitField);
                                    String strValue = ConvertListBitFeildDataToByte(listDataModel[i].BitFieldList, listData).ToString();
                                    listValue.Add(new CDataStructure(listDataModel[i].Name, strValue, "", listData));
                                }
                            }
                            else
                            {
                                listValue.Add(new CDataStructure(listDataModel[i].Name, strTemp, "", null));
                            }
                        }
                        else
                        {
                            String[] strText = strTemp.Split(new char[] { ':' });
                            if (strText.Length >= 2)
                            {
                                String strValue = "";
                                for (int k = 1; k < strText.Length; k++)
                                {
                                    if (strValue.Length > 0) strValue += ":";
                                    strValue += strText[k];
                                }

                                if (listValue.Count == 0)
                                {
                                    listValue.Add(CreateData(listDataModel[i], strValue.Trim(), null));
                                }
                                else
                                {
                                    listValue.Add(CreateData(listDataModel[i], strValue.Trim(), listValue[listValue.Count - 1]));
                                }
                            }
                        }
                    }
                    previousData = listValue[listValue.Count - 1];
                }
            }
            catch (Exception ex)
            {
#if!PocketPC
                if (log != null)
                {
                    log.AddExceptionLog("Error in Convert Text to DataList, " + strSubjectName + ", " + ex.Message, 1, 3);
                }
#endif
            }

            return listValue;
        }

        
        private static List<CDataStructure> ConvertBinaryArrayToDataList(MSILog.clsLog log, String strSubjectName, List<CXmlStructure.DataModel> listDataModel, List<byte> listByte)
        {
            List<CDataStructure> listValue = new List<CDataStructure>();
            int iBinaryIndex = 0;
            CDataStructure previousData = null;
            String strDataName = "";
            String strDataValue = "";
            String strDataValueName = "";

            try
            {
                for (int i = 0; i < listDataModel.Count; i++)
                {
                    strDataName = listDataModel[i].Name;
                    strDataValue = "";
                    strDataValueName = "";
                    List<CDataStructure> listBitFieldData = new List<CDataStructure>();

                    if (listDataModel[i].IsVariable)
                    {
                        Int32 strDataValueLenght = (Int32)listByte[iBinaryIndex];
                        iBinaryIndex++;
                        for (int j = 0; j < strDataValueLenght; j++)
                        {
                            switch (listDataModel[i].DataType.Name.ToUpper())
                            {
                                case "BYTE":
                                    {
                                        strDataValue = (listByte[iBinaryIndex]).ToString();
                                        iBinaryIndex++;
                                        break;
                                    }
                                case "CHAR":
                                    {
                                        strDataValue = Convert.ToChar(listByte[iBinaryIndex]).ToString();
                                        iBinaryIndex++;
                                        break;
                                    }
                                case "SBYTE":
                                    {
                                        strDataValue = ((sbyte)listByte[iBinaryIndex]).ToString();
                                        iBinaryIndex++;
                                        break;
                                    }
                                case "HEXBYTE":
                                    {
                                        strDataValue = (listByte[iBinaryIndex]).ToString();
                                        strDataValue = CGeneral.ConvertToHex(Convert.ToInt32(strDataValue));
                                        iBinaryIndex++;
                                        break;
                                    }
                                case "HEXBYTE2":
                                    {
                                        byte[] intBytes = new byte[2];
                                        for (int k = 1; k >= 0; k--)
                                        {
                                            intBytes[k] = listByte[iBinaryIndex];
                                            iBinaryIndex++;
                                        }
                                        strDataValue = CGeneral.ConvertToHex(BitConverter.ToInt16(intBytes, 0));
                                        break;
                                    }
                                case "HEXBYTE3":
                                    {
                                        byte[] intBytes = new byte[4];
                                        for (int k = 2; k >= 0; k--)
                                        {
                                            intBytes[k] = listByte[iBinaryIndex];
                                            iBinaryIndex++;
                                        }
                                        strDataValue = CGeneral.ConvertToHex(BitConverter.ToInt32(intBytes, 0));
                                        break;
                                    }
                                case "HEXBYTE4":
                                    {
                                        byte[] intBytes = new byte[4];
                                        for (int k = 3; k >= 0; k--)
                                        {
                                            intBytes[k] = listByte[iBinaryIndex];
                                            iBinaryIndex++;
                                        }
                                        strDataValue = CGeneral.ConvertToHex(BitConverter.ToInt32(intBytes, 0));
                                        break;
                                    }
                                case "HEXBYTE5":
                                    {
                                        byte[] intBytes = new byte[8];
                                        for (int k = 4; k >= 0; k--)
                                        {
                                            intBytes[k] = listByte[iBinaryIndex];
                                            iBinaryIndex++;
                                        }
                                        strDataValue = CGeneral.ConvertToHex(BitConverter.ToInt64(intBytes, 0));
                                        break;
                                    }
                                case "HEXBYTE6":
                                    {
                                        byte[] intBytes = new byte[8];
                                        for (int k = 5; k >= 0; k--)
                                        {
                                            intBytes[k] = listByte[iBinaryIndex];
                                            iBinaryIndex++;
                                        }
                                        strDataValue = CGeneral.ConvertToHex(BitConverter.ToInt64(intBytes, 0));
                                        break;
                                    }
                                case "HEXBYTE7":
                                    {
                                        byte[] intBytes = new byte[8];
                                        for (int k = 6; k >= 0; k--)
                                        {
                                            intBytes[k] = listByte[iBinaryIndex];
                                            iBinaryIndex++;
                                        }
                                        strDataValue = CGeneral.ConvertToHex(BitConverter.ToInt64(intBytes, 0));
                                        break;
                                    }
                                case "HEXBYTE8":
                                    {
                                        byte[] intBytes = new byte[8];
                                        for (int k = 7; k >= 0; k--)
                                        {
                                            intBytes[k] = listByte[iBinaryIndex];
                                            iBinaryIndex++;
                                        }
                                        strDataValue = CGeneral.ConvertToHex(BitConverter.ToInt64(intBytes, 0));
                                        break;
                                    }
                                case "INT16":
                                    {
                                        byte[] intBytes = new byte[2];
                                        for (int k = 1; k >= 0; k--)
                                        {
                                            intBytes[k] = listByte[iBinaryIndex];
                                            iBinaryIndex++;
                                        }
                                        Int16 value = BitConverter.ToInt16(intBytes, 0);
                                        strDataValue = value.ToString();
                                        break;
                                    }
                                case "INT32":
                                    {
                                        byte[] intBytes = new byte[4];
                                        for (int k = 3; k >= 0; k--)
                                        {
                                            intBytes[k] = listByte[iBinaryIndex];
                                            iBinaryIndex++;
                                        }
                                        Int32 value = BitConverter.ToInt32(intBytes, 0);
                                        strDataValue = value.ToString();
                                        break;
                                    }
                                case "INT64":
                                    {
                                        byte[] intBytes = new byte[8];
                                        for (int k = 7; k >= 0; k--)
                                        {
                                            intBytes[k] = listByte[iBinaryIndex];
                                            iBinaryIndex++;
                                        }
                                        Int64 value = BitConverter.ToInt64(intBytes, 0);
                                        strDataValue = value.ToString();
                                        break;
                                    }
                                case "UINT16":
                                    {
                                        byte[] intBytes = new byte[2];
                                        for (int k = 1; k >= 0; k--)
                                        {
                                            intBytes[k] = listByte[iBinaryIndex];
                                            iBinaryIndex++;
                                        }
                                        UInt16 value = BitConverter.ToUInt16(intBytes, 0);
                                        strDataValue = value.ToString();
                                        break;
                                    }
                                case "UINT32":
                                    {
                                        byte[] intBytes = new byte[4];
                                        for (int k = 3; k >= 0; k--)
                                        {
                                            intBytes[k] = listByte[iBinaryIndex];
                                            iBinaryIndex++;
                                        }
                                        UInt32 value = BitConverter.ToUInt32(intBytes, 0);
                                        strDataValue = value.ToString();
                                        break;
                                    }
                                case "UINT64":
                                    {
                                        byte[] intBytes = new byte[8];
                                        for (int k = 7; k >= 0; k--)
                                        {
                                            intBytes[k] = listByte[iBinaryIndex];
                                            iBinaryIndex++;
                                        }
                                        UInt64 value = BitConverter.ToUInt64(intBytes, 0);
                                        strDataValue = value.ToString();
                                        break;
                                    }
                                case "BITFIELD_8":
                                    {
                                        strDataValue = (listByte[iBinaryIndex]).ToString();
                                        List<CXmlStructure.DataModel> dataModelList = FindeBitFieldDataModel(listDataModel[i].ConditionalBitFieldList, previousData);
                                        if (dataModelList != null)
                                        {
                                            listBitFieldData = ConvertByteToListBitFieldData(dataModelList, listByte[iBinaryIndex], previousData);
                                        }
                                        iBinaryIndex++;
                                        break;
                                    }
                                case "STRING":
                                    {
                                        byte[] value = new byte[listByte.Count - iBinaryIndex];
                                        for (int k = 0; iBinaryIndex < listByte.Count; k++)
                                        {
                                            value[k] = listByte[iBinaryIndex];
                                            iBinaryIndex++;
                                        }
                                        strDataValue = System.Text.Encoding.UTF8.GetString(value);
                                        break;
                                    }
                                case "FILENAME":
                                    {
                                        byte[] value = new byte[listByte.Count - iBinaryIndex];
                                        for (int k = 0; iBinaryIndex < listByte.Count; k++)
                                        {
                                            value[k] = listByte[iBinaryIndex];
                                            iBinaryIndex++;
                                        }
                                        strDataValue = System.Text.Encoding.UTF8.GetString(value);
                                        break;
                                    }
                            }
                            strDataValueName = GetDataValueName(listDataModel[i], strDataValue, previousData);
                            listValue.Add(new CDataStructure(strDataName, strDataValue, strDataValueName, listBitFieldData));
                            previousData = listValue[listValue.Count - 1];
                        }
                    }
                    else
                    {
                        String strDataType = listDataModel[i].DataType.Name.ToUpper();
                        switch (strDataType)
                        {
                            case "BYTE":
                                {
                                    strDataValue = (listByte[iBinaryIndex]).ToString();
                                    iBinaryIndex++;
                                    break;
                                }
                            case "CHAR":
                                {
                                    strDataValue = Convert.ToChar(listByte[iBinaryIndex]).ToString();
                                    iBinaryIndex++;
                                    break;
                                }
                            case "SBYTE":
                                {
                                    strDataValue = ((sbyte)listByte[iBinaryIndex]).ToString();
                                    iBinaryIndex++;
                                    break;
                                }
                            case "INT16":
                                {
                                    byte[] intBytes = new byte[2];
                                    for (int j = 1; j >= 0; j--)
                                    {
                                        intBytes[j] = listByte[iBinaryIndex];
                                        iBinaryIndex++;
                                    }
                                    Int16 value = BitConverter.ToInt16(intBytes, 0);
                                    strDataValue = value.ToString();
                                    break;
                                }

                            case "INT32":
                                {
                                    byte[] intBytes = new byte[4];
                                    for (int j = 3; j >= 0; j--)
                                    {
                                        intBytes[j] = listByte[iBinaryIndex];
                                        iBinaryIndex++;
                                    }
                                    Int32 value = BitConverter.ToInt32(intBytes, 0);
                                    strDataValue = value.ToString();
                                    break;
                                }

                            case "INT64":
                                {
                                    byte[] intBytes = new byte[8];
                                    for (int j = 7; j >= 0; j--)
                                    {
                                        intBytes[j] = listByte[iBinaryIndex];
                                        iBinaryIndex++;
                                    }
                                    Int64 value = BitConverter.ToInt64(intBytes, 0);
                                    strDataValue = value.ToString();
                                    break;
                                }

                            case "UINT16":
                                {
                                    byte[] intBytes = new byte[2];
                                    for (int j = 1; j >= 0; j--)
                                    {
                                        intBytes[j] = listByte[iBinaryIndex];
                                        iBinaryIndex++;
                                    }
                                    UInt16 value = BitConverter.ToUInt16(intBytes, 0);
                                    strDataValue = value.ToString();
                                    break;
                                }

                            case "UINT32":
                                {
                                    byte[] intBytes = new byte[4];
                                    for (int j = 3; j >= 0; j--)
                                    {
                                        intBytes[j] = listByte[iBinaryIndex];
                                        iBinaryIndex++;
                                    }
                                    UInt32 value = BitConverter.ToUInt32(intBytes, 0);
                                    strDataValue = value.ToString();
                                    break;
                                }

                            case "UINT64":
                                {
                                    byte[] intBytes = new byte[8];
                                    for (int j = 7; j >= 0; j--)
                                    {
                                        intBytes[j] = listByte[iBinaryIndex];
                                        iBinaryIndex++;
                                    }
                                    UInt64 value = BitConverter.ToUInt64(intBytes, 0);
                                    strDataValue = value.ToString();
                                    break;
                                }

                            case "BITFIELD_8":
                                {
                                    strDataValue = (listByte[iBinaryIndex]).ToString();
                                    List<CXmlStructure.DataModel> dataModelList = FindeBitFieldDataModel(listDataModel[i].ConditionalBitFieldList, previousData);
                                    if (dataModelList != null)
                                    {
                                        listBitFieldData = ConvertByteToListBitFieldData(dataModelList, listByte[iBinaryIndex], previousData);
                                    }
                                    iBinaryIndex++;
                                    break;
                                }

                            case "HEXBYTE":
                                {
                                    strDataValue = (listByte[iBinaryIndex]).ToString();
                                    iBinaryIndex++;
                                    break;
                                }
                            case "HEXBYTE2":
                                {
                                    byte[] intBytes = new byte[2];
                                    for (int j = 1; j >= 0; j--)
                                    {
                                        intBytes[j] = listByte[iBinaryIndex];
                                        iBinaryIndex++;
                                    }
                                    Int16 value = BitConverter.ToInt16(intBytes, 0);
                                    strDataValue = value.ToString();
                                    break;
                                }
                            case "HEXBYTE3":
                                {
                                    byte[] intBytes = new byte[4];
                                    for (int j = 2; j >= 0; j--)
                                    {
                                        intBytes[j] = listByte[iBinaryIndex];
                                        iBinaryIndex++;
                                    }
                                    Int32 value = BitConverter.ToInt32(intBytes, 0);
                                    strDataValue = value.ToString();
                                    break;
                                }
                            case "HEXBYTE4":
                                {
                                    byte[] intBytes = new byte[4];
                                    for (int j = 3; j >= 0; j--)
                                    {
                                        intBytes[j] = listByte[iBinaryIndex];
                                        iBinaryIndex++;
                                    }
                                    Int32 value = BitConverter.ToInt32(intBytes, 0);
                                    strDataValue = value.ToString();
                                    break;
                                }
                            case "HEXBYTE5":
                                {
                                    byte[] intBytes = new byte[8];
                                    for (int j = 4; j >= 0; j--)
                                    {
                                        intBytes[j] = listByte[iBinaryIndex];
                                        iBinaryIndex++;
                                    }
                                    Int64 value = BitConverter.ToInt64(intBytes, 0);
                                    strDataValue = value.ToString();
                                    break;
                                }
                            case "HEXBYTE6":
                                {
                                    byte[] intBytes = new byte[8];
                                    for (int j = 5; j >= 0; j--)
                                    {
                                        intBytes[j] = listByte[iBinaryIndex];
                                        iBinaryIndex++;
                                    }
                                    Int64 value = BitConverter.ToInt64(intBytes, 0);
                                    strDataValue = value.ToString();
                                    break;
                                }
                            case "HEXBYTE7":
                                {
                                    byte[] intBytes = new byte[8];
                                    for (int j = 6; j >= 0; j--)
                                    {
                                        intBytes[j] = listByte[iBinaryIndex];
                                        iBinaryIndex++;
                                    }
                                    Int64 value = BitConverter.ToInt64(intBytes, 0);
                                    strDataValue = value.ToString();
                                    break;
                                }
                            case "HEXBYTE8":
                                {
                                    byte[] intBytes = new byte[8];
                                    for (int j = 7; j >= 0; j--)
                                    {
                                        intBytes[j] = listByte[iBinaryIndex];
                                        iBinaryIndex++;
                                    }
                                    strDataValue = CGeneral.ConvertToHex(BitConverter.ToInt64(intBytes, 0));
                                    break;
                                }
                            case "STRING":
                                {
                                    byte[] value = new byte[listByte.Count - iBinaryIndex];
                                    for (int j = 0; iBinaryIndex < listByte.Count; j++)
                                    {
                                        value[j] = listByte[iBinaryIndex];
                                        iBinaryIndex++;
                                    }
                                    strDataValue = System.Text.Encoding.UTF8.GetString(value);
                                    break;
                                }
                            case "FILENAME":
                                {
                                    byte[] value = new byte[listByte.Count - iBinaryIndex];
                                    for (int j = 0; iBinaryIndex < listByte.Count; j++)
                                    {
                                        value[j] = listByte[iBinaryIndex];
                                        iBinaryIndex++;
                                    }

                                    if (value.Length == 1 && value[0] == 0)
                                    {
                                        strDataValue = "";
                                    }
                                    else
                                    {
                                        strDataValue = System.Text.Encoding.UTF8.GetString(value);
                                    }

                                    break;
                                }
                        }
                        strDataValueName = GetDataValueName(listDataModel[i], strDataValue, previousData);
                        listValue.Add(new CDataStructure(strDataName, strDataValue, strDataValueName, listBitFieldData));
                        previousData = listValue[listValue.Count - 1];
                    }

                }
            }
            catch (Exception ex)
            {
#if!PocketPC
                if (log != null)
                {
                    log.AddExceptionLog("+Error in Convert Binary to DataList, Subject: ," + strSubjectName + ", strName: ," + strDataName + ", strValue, " + strDataValue + ", strValueName: , " + strDataValueName + ", " + ex.Message, 1, 3);
                }
#endif
            }

            return listValue;
        }

        public static byte ConvertListBitFeildDataToByte(List<CXmlStructure.DataModel> listBitFieldDataModel, List<CDataStructure> listBitFieldData)
        {
            try
            {
                BitArray arrBm = new BitArray(8);
                for (int i = 0; i < listBitFieldDataModel.Count; i++)
                {
                    int bmBitListCount = listBitFieldDataModel[i].DataType.BMBitList.Count;
                    byte[] bValueData = new byte[1];

                    if (listBitFieldData[i].m_strValue.ToLower() == "unknown")
                    {
                        bValueData[0] = 0;
                    }
                    else
                    {
                        if (listBitFieldData[i].m_strValue.ToLower().StartsWith("0x"))
                        {
                            String Value = listBitFieldData[i].m_strValue.ToLower().Replace("0x", "");
                            if (Value.Length == 1)
                                Value = "0" + Value;
                            bValueData = Value.ToHexByteArray();
                        }
                        else
                        {
                            bValueData[0] = Convert.ToByte(listBitFieldData[i].m_strValue);
                        }
                    }
                    BitArray arrValue = new BitArray(bValueData);
                    for (int j = 0; j < listBitFieldDataModel[i].DataType.BMBitList.Count; j++)
                    {
                        int BitName = Convert.ToInt32(listBitFieldDataModel[i].DataType.BMBitList[j].Name.ToLower().Replace("bmbit", ""));
                        arrBm[BitName] = arrValue[j];
                    }
                }
                byte[] bVal = new byte[1];
                arrBm.CopyTo(bVal, 0);
                return bVal[0];
            }
            catch (Exception)
            {
                return 0;
            }
        }

        public static List<CDataStructure> ConvertByteToListBitFieldData(List<CXmlStructure.DataModel> listBitFieldDataModel, byte bValue, CDataStructure previousData = null)
        {
            List<CDataStructure> listBitFieldData = new List<CDataStructure>();
            byte[] bValueData = new byte[1];
            bValueData[0] = bValue;
            BitArray arrValue = new BitArray(bValueData);
            for (int i = 0; i < listBitFieldDataModel.Count; i++)
            {
                int bmBitListCount = listBitFieldDataModel[i].DataType.BMBitList.Count;
                BitArray arrBm = new BitArray(8);
                for (int j = 0; j < listBitFieldDataModel[i].DataType.BMBitList.Count; j++)
                {
                    int BitName = Convert.ToInt32(listBitFieldDataModel[i].DataType.BMBitList[j].Name.ToLower().Replace("bmbit", ""));
                    arrBm[j] = arrValue[BitName];
                }
                byte[] bVal = new byte[1];
                arrBm.CopyTo(bVal, 0);
                String strValue = bVal[0].ToString();

                String strValueName = "";
                if (listBitFieldData.Count == 0)
                {
                    strValueName = GetDataValueName(listBitFieldDataModel[i], strValue, null);
                }
                else
                {
                    strValueName = GetDataValueName(listBitFieldDataModel[i], strValue, listBitFieldData[listBitFieldData.Count - 1]);
                }
                listBitFieldData.Add(new CDataStructure(listBitFieldDataModel[i].Name, bVal[0].ToString(), strValueName, null));
            }
            return listBitFieldData;
        }

        public static List<CXmlStructure.DataModel> FindeBitFieldDataModel(List<CXmlStructure.ConditionalBitFeildModel> listConditionalBitFieldModel, CDataStructure previousData)
        {
            CXmlStructure.ConditionalBitFeildModel datalist;
            datalist = listConditionalBitFieldModel.FirstOrDefault(d => d.Name == previousData.m_strValueName);
            if (datalist != null)
            {
                return datalist.DataList;
            }
            return null;
        }

        #endregion //Convert Message to DataList

        private Boolean CheckMustBeDecoded()
        {
            if (!(m_Subject.Splitable)) // Not Splitabe
                return true;

            Boolean bMustBeDecoded = false;
            int i = 0;

            for (int iDataCounter = 0, iByteCounter = 0; iDataCounter < m_listBinaryData.Count; iDataCounter++)
            {
                iByteCounter++;

                if (i == m_Subject.DataList.Count - 1)
                {
                    if (m_Subject.DataList[i].IsVariable)
                    {
                        if (iByteCounter == m_Subject.DataList[i].DataTypeSize)
                        {
                            bMustBeDecoded = true;
                            iByteCounter = 0;
                        }
                    }
                    else
                    {
                        if (iByteCounter == m_Subject.DataList[i].DataTypeSize)
                        {
                            bMustBeDecoded = true;
                            iByteCounter = 0;
                        }
                    }
                }
                else
                {
                    if (iByteCounter == m_Subject.DataList[i].DataTypeSize)
                    {
                        i++;
                        iByteCounter = 0;
                    }
                }
            }
            return bMustBeDecoded;
        }

        private static String GetDataValue(CXmlStructure.DataModel dataModel, String strValueName, CDataStructure previousData)
        {
            String strValue = "";
            if (dataModel.ValidDataList.Count != 0)
            {
                CXmlStructure.ValidDataModel val = dataModel.ValidDataList.FirstOrDefault(d => d.Name == strValueName);
                if (val != null)
                {
                    strValue = val.Value;
                }
            }

            if (strValue == "" && dataModel.ConditionalValidDataList.Count != 0)
            {
                if (previousData != null)
                {
                    CXmlStructure.ConditionalValidDataModel con = dataModel.ConditionalValidDataList.FirstOrDefault(d => d.Name == previousData.m_strValueName);
                    if (con != null)
                    {
                        CXmlStructure.ValidDataModel val = con.ValidDataList.FirstOrDefault(d => d.Name == strValueName);
                        if (val != null)
                        {
                            strValue = val.Value;
                        }
                    }
                }
            }
            return strValue;
        }

        private static String GetDataValueName(CXmlStructure.DataModel dataModel, String strValue, CDataStructure previousData)
        {
            String strValueName = "";
            if (dataModel.ValidDataList.Count != 0)
            {
                CXmlStructure.ValidDataModel val = dataModel.ValidDataList.FirstOrDefault(d => d.Value.ToLower() == strValue.ToLower());
                if (val != null)
                {
                    strValueName = val.Name;
                }
                else
                {
                    if (dataModel.DataType.Name.ToUpper() == "BITFIELD_8" ||
                        dataModel.DataType.Name.ToUpper() == "BYTE" ||
                        dataModel.DataType.Name.ToUpper() == "CHAR" ||
                        dataModel.DataType.Name.ToUpper() == "HEXBYTE" ||
                        dataModel.DataType.Name.ToUpper() == "HEXBYTE2" ||
                        dataModel.DataType.Name.ToUpper() == "HEXBYTE3" ||
                        dataModel.DataType.Name.ToUpper() == "HEXBYTE4" ||
                        dataModel.DataType.Name.ToUpper() == "HEXBYTE5" ||
                        dataModel.DataType.Name.ToUpper() == "HEXBYTE6" ||
                        dataModel.DataType.Name.ToUpper() == "HEXBYTE7" ||
                        dataModel.DataType.Name.ToUpper() == "HEXBYTE8" ||
                        dataModel.DataType.Name.ToUpper() == "INT16" ||
                        dataModel.DataType.Name.ToUpper() == "INT32" ||
                        dataModel.DataType.Name.ToUpper() == "INT64")
                    {
                        val = dataModel.ValidDataList.FirstOrDefault(d => (CGeneral.ConvertToInt64(d.Value)).ToString() == strValue.ToLower());
                        if (val != null)
                        {
                            strValueName = val.Name;
                        }
                    }

                    else if (dataModel.DataType.Name.ToUpper() == "SBYTE" ||
                             dataModel.DataType.Name.ToUpper() == "UINT16" ||
                             dataModel.DataType.Name.ToUpper() == "UINT32" ||
                             dataModel.DataType.Name.ToUpper() == "UINT64")
                    {

                        val = dataModel.ValidDataList.FirstOrDefault(d => (CGeneral.ConvertToInt64(d.Value)).ToString() == strValue.ToLower());
                        if (val != null)
                        {
                            strValueName = val.Name;
                        }
                    }
                }
            }

            if (strValueName == "" && dataModel.ConditionalValidDataList.Count != 0)
            {
                if (previousData != null)
                {
                    CXmlStructure.ConditionalValidDataModel con = dataModel.ConditionalValidDataList.FirstOrDefault(d => d.Name == previousData.m_strValueName);
                    if (con != null)
                    {
                        CXmlStructure.ValidDataModel val = con.ValidDataList.FirstOrDefault(d => d.Value.ToLower() == strValue.ToLower());
                        if (val != null)
                        {
                            strValueName = val.Name;
                        }
                        else
                        {
                            if (dataModel.DataType.Name.ToUpper() == "BITFIELD_8" ||
                                dataModel.DataType.Name.ToUpper() == "BYTE" ||
                                dataModel.DataType.Name.ToUpper() == "CHAR" ||
                                dataModel.DataType.Name.ToUpper() == "HEXBYTE" ||
                                dataModel.DataType.Name.ToUpper() == "HEXBYTE2" ||
                                dataModel.DataType.Name.ToUpper() == "HEXBYTE3" ||
                                dataModel.DataType.Name.ToUpper() == "HEXBYTE4" ||
                                dataModel.DataType.Name.ToUpper() == "HEXBYTE5" ||
                                dataModel.DataType.Name.ToUpper() == "HEXBYTE6" ||
                                dataModel.DataType.Name.ToUpper() == "HEXBYTE7" ||
                                dataModel.DataType.Name.ToUpper() == "HEXBYTE8" ||
                                dataModel.DataType.Name.ToUpper() == "INT16" ||
                                dataModel.DataType.Name.ToUpper() == "INT32" ||
                                dataModel.DataType.Name.ToUpper() == "INT64")
                            {
                                val = con.ValidDataList.FirstOrDefault(d => (CGeneral.ConvertToInt64(d.Value)).ToString() == strValue.ToLower());
                                if (val != null)
                                {
                                    strValueName = val.Name;
                                }
                            }

                            else if (dataModel.DataType.Name.ToUpper() == "SBYTE" ||
                                     dataModel.DataType.Name.ToUpper() == "UINT16" ||
                                     dataModel.DataType.Name.ToUpper() == "UINT32" ||
                                     dataModel.DataType.Name.ToUpper() == "UINT64")
                            {

                                val = con.ValidDataList.FirstOrDefault(d => (CGeneral.ConvertToInt64(d.Value)).ToString() == strValue.ToLower());
                                if (val != null)
                                {
                                    strValueName = val.Name;
                                }
                            }
                        }
                    }
                }
            }
            return strValueName;
        }

        public static String GetTextMessageModel(CXmlStructure.SubjectModel s, Boolean bQuestion)
        {
            #region Create Result command


            String strResult = "";
            if (s.Index.Name == "Service")
            {
                strResult = "Card:- | Service:- | ";

            }
            else if (s.Index.Name == "Card")
            {
                strResult = "Card:[CardJumper] | Channel:- | ";
            }
            else if (s.Index.Name == "Channel")
            {
                strResult = "Card:[CardJumper] | Channel:[Index] | ";
            }
            else if (s.Index.Name == "ReadDataChannel")
            {
                strResult = "Card:[CardJumper] | ReadDataChannel:[Index] | ";
            }
            else if (s.Index.Name == "WriteVoiceChannel")
            {
                strResult = "Card:[CardJumper] | WriteVoiceChannel:[Index] | ";
            }
            else if (s.Index.Name == "WriteDataChannel")
            {
                strResult = "Card:[CardJumper] | WriteDataChannel:[Index] | ";
            }
            else if (s.Index.Name == "RdBuffer")
            {
                strResult = "Card:[CardJumper] | RdBuffer:[Index] | ";
            }
            else if (s.Index.Name == "WrBuffer")
            {
                strResult = "Card:[CardJumper] | WrBuffer:[Index] | ";
            }
            else if (s.Index.Name == "E1Address")
            {
                strResult = "Card:[CardJumper] | E1Address:[Index] | ";
            }
            else if (s.Index.Name == "E1Page")
            {
                strResult = "Card:[CardJumper] | E1Page:[Index] | ";
            }
            strResult += (s.Name + " | ");

            if (bQuestion)
            {
                strResult += "?";
            }
            else
            {
                for (int j = 0; j < s.DataList.Count; j++)
                {
                    strResult += s.DataList[j].Name + ": ";
                    if (s.DataList[j].ValidDataList.Count != 0)
                    {
                        strResult += "[";
                        for (int k = 0; k < s.DataList[j].ValidDataList.Count; k++)
                        {
                            if (k != 0) strResult += " | ";
                            strResult += s.DataList[j].ValidDataList[k].Name;
                        }
                        if (j == s.DataList.Count - 1 && s.DataList[j].IsVariable)//Variable
                            strResult += "...";
                        strResult += "]";
                    }
                    else if (s.DataList[j].ConditionalValidDataList.Count != 0)
                    {
                        strResult += "[";
                        for (int k = 0; k < s.DataList[j].ConditionalValidDataList.Count; k++)
                        {
                            if (k != 0) strResult += " | ";
                            strResult += "IF " + s.DataList[j].ConditionalValidDataList[k].Name + " > ";
                            strResult += "[";
                            for (int l = 0; l < s.DataList[j].ConditionalValidDataList[k].ValidDataList.Count; l++)
                            {
                                if (l != 0) strResult += " | ";
                                strResult += s.DataList[j].ConditionalValidDataList[k].ValidDataList[l].Name;
                            }
                            strResult += "]";
                        }
                        strResult += "]";
                    }
                    else if (s.DataList[j].ConditionalBitFieldList.Count != 0)
                    {
                        strResult += "[(";
                        for (int k = 0; k < s.DataList[j].ConditionalBitFieldList.Count; k++)
                        {

                            if (k != 0) strResult += " , ";
                            strResult += "IF " + s.DataList[j].ConditionalBitFieldList[k].Name + " > ";
                            strResult += "[";

                            for (int l = 0; l < s.DataList[j].ConditionalBitFieldList[k].DataList.Count; l++)
                            {

                                if (l > 0) strResult += ",";
                            }
                            strResult += "]";
                        }
                        strResult += ")]";
                    }
                    else
                    {
                        strResult += "[" + s.DataList[j].DataType.Name + "Value]";
                    }
                }
            }
            #endregion

            return strResult;
        }

        #region Create Data
        private static CDataStructure CreateData(CXmlStructure.DataModel dataModel, String strTemp, CDataStructure previousData)
        {
            String strName = dataModel.Name;
            String strValue = "";
            String strValueName = "";
            if (dataModel.ValidDataList.Count != 0 && dataModel.ConditionalValidDataList.Count == 0)
            {
                CXmlStructure.ValidDataModel val = dataModel.ValidDataList.FirstOrDefault(d => d.Name == strTemp);
                if (val != null)
                {
                    strValue = val.Value;
                    strValueName = strTemp;
                }
                else
                {
                    strValue = strTemp;
                }
            }
            else if (dataModel.ConditionalValidDataList.Count != 0 && previousData != null)
            {
                CXmlStructure.ValidDataModel val = dataModel.ValidDataList.FirstOrDefault(d => d.Name == strTemp);
                if (val != null)
                {
                    strValue = val.Value;
                    strValueName = strTemp;
                }
                else
                {
                    CXmlStructure.ConditionalValidDataModel con = dataModel.ConditionalValidDataList.FirstOrDefault(d => d.Name == previousData.m_strValueName);
                    if (con != null)
                    {
                        CXmlStructure.ValidDataModel val1 = con.ValidDataList.FirstOrDefault(d => d.Name == strTemp);
                        if (val1 != null)
                        {
                            strValue = val1.Value;
                            strValueName = strTemp;
                        }
                        else
                        {
                            strValue = strTemp;
                        }
                    }
                    else
                    {
                        strValue = strTemp;
                    }
                }
            }
            else
            {
                strValue = strTemp;
            }
            return new CDataStructure(strName, strValue, strValueName, null);
        }

        private static CDataStructure CreateDataFromValue(CXmlStructure.DataModel dataModel, String strValue, CDataStructure previousData)
        {
            String strName = dataModel.Name;
            String strValueName = "";

            if (dataModel.ValidDataList.Count != 0 && dataModel.ConditionalValidDataList.Count == 0)
            {
                CXmlStructure.ValidDataModel val = dataModel.ValidDataList.FirstOrDefault(d => d.Value == strValue);
                if (val != null)
                {
                    strValueName = val.Name;
                }
            }
            else if (dataModel.ConditionalValidDataList.Count != 0 && previousData != null)
            {
                CXmlStructure.ValidDataModel val = dataModel.ValidDataList.FirstOrDefault(d => d.Value == strValue);
                if (val != null)
                {
                    strValueName = val.Name;
                }
                else
                {
                    CXmlStructure.ConditionalValidDataModel con = dataModel.ConditionalValidDataList.FirstOrDefault(d => d.Name == previousData.m_strValueName);
                    if (con != null)
                    {
                        CXmlStructure.ValidDataModel val1 = con.ValidDataList.FirstOrDefault(d => d.Value == strValue);
                        if (val1 != null)
                        {
                            strValueName = val1.Name;
                        }
                    }
                }
            }
            if (strValue.ToLower().StartsWith("0x"))
                strValue = CGeneral.ConvertToInt64(strValue).ToString();
            return new CDataStructure(strName, strValue, strValueName, null);
        }

        private static CDataStructure CreateDataFromValueName(CXmlStructure.DataModel dataModel, String strValueName, CDataStructure previousData)
        {
            String strName = dataModel.Name;
            String strValue = "";

            if (dataModel.ValidDataList.Count != 0 && dataModel.ConditionalValidDataList.Count == 0)
            {
                CXmlStructure.ValidDataModel val = dataModel.ValidDataList.FirstOrDefault(d => d.Name == strValueName);
                if (val != null)
                {
                    strValue = val.Value;
                }
            }
            else if (dataModel.ConditionalValidDataList.Count != 0 && previousData != null)
            {
                CXmlStructure.ValidDataModel val = dataModel.ValidDataList.FirstOrDefault(d => d.Name == strValueName);
                if (val != null)
                {
                    strValue = val.Value;
                }
                else
                {
                    CXmlStructure.ConditionalValidDataModel con = dataModel.ConditionalValidDataList.FirstOrDefault(d => d.Name == previousData.m_strValueName);
                    if (con != null)
                    {
                        CXmlStructure.ValidDataModel val1 = con.ValidDataList.FirstOrDefault(d => d.Name == strValueName);
                        if (val1 != null)
                        {
                            strValue = val1.Value;
                        }
                    }
                }
            }
            if (strValue.Length == 0)
            {
                strValue = strValueName;
                strValueName = "";
            }
            if (strValue.ToLower().StartsWith("0x"))
                strValue = CGeneral.ConvertToInt64(strValue).ToString();
            return new CDataStructure(strName, strValue, strValueName, null);
        }

        private static CDataStructure CreateData(CXmlStructure.SubjectModel subject, int iDataIndex, String strValue, CDataStructure previousData = null)
        {
            if (iDataIndex < subject.DataList.Count)
            {
                CXmlStructure.DataModel dm = subject.DataList[iDataIndex];
                String strValueName = "";

                if (dm.ValidDataList.Count != 0 && dm.ConditionalValidDataList.Count == 0)
                {
                    CXmlStructure.ValidDataModel val = dm.ValidDataList.FirstOrDefault(d => d.Value.ToLower().ToString() == strValue.ToLower());
                    if (val != null)
                    {
                        
                        strValueName = val.Name;
                    }


                }
                else if (dm.ConditionalValidDataList.Count != 0 && previousData != null)
                {
                    CXmlStructure.ValidDataModel val = dm.ValidDataList.FirstOrDefault(d => d.Value.ToLower().ToString() == strValue.ToLower());
                    if (val != null)
                    {
                        
                        strValueName = val.Name;
                    }
                    else
                    {
                        CXmlStructure.ConditionalValidDataModel con = dm.ConditionalValidDataList.FirstOrDefault(d => d.Name == previousData.m_strValueName);
                        if (con != null)
                        {
                            CXmlStructure.ValidDataModel val1 = con.ValidDataList.FirstOrDefault(d => d.Value.ToLower().ToString() == strValue.ToLower());
                            if (val1 != null)
                            {
                                
                                strValueName = val1.Name;
                            }
                        }
                    }
                }

                if (strValue.ToLower().StartsWith("0x"))
                    strValue = CGeneral.ConvertToInt64(strValue).ToString();

                return new CDataStructure(dm.Name, strValue, strValueName, null);
            }

            return null;
        }

        public static CDataStructure CreateData(MSILog.clsLog log,
                                                List<CXmlStructure.GroupModel> listGroup,
                                                int iGroupCode,
                                                int iSubjectCode,
                                                int iDataIndex,
                                                String strValue)
        {

            CXmlStructure.GroupModel g = GetXmlGroup(log, listGroup, iGroupCode);
            if (g == null)
                return null;

            CXmlStructure.SubjectModel subject = GetXmlSubject(log, g.SubjectList, iSubjectCode);
            if (subject == null)
                return null;

            return CreateData(subject, iDataIndex, strValue, null);
        }

        public static CDataStructure CreateData(MSILog.clsLog log,
                                                List<CXmlStructure.GroupModel> listGroup,
                                                String strGroupName,
                                                String strSubjectName,
                                                int iDataIndex,
                                                String strValue)
        {

            CXmlStructure.GroupModel g = GetXmlGroup(log, listGroup, strGroupName);
            if (g == null)
                return null;

            CXmlStructure.SubjectModel subject = GetXmlSubject(log, g.SubjectList, strSubjectName);
            if (subject == null)
                return null;

            return CreateData(subject, iDataIndex, strValue, null);
        }

        public static int GetDataCount(List<CXmlStructure.GroupModel> listGroup, int iGroupCode, String strSubjectName)
        {
            CXmlStructure.GroupModel g = listGroup.FirstOrDefault(d => d.Code.Value == iGroupCode);
            if (g == null)
                return 0;

            CXmlStructure.SubjectModel subject = g.SubjectList.FirstOrDefault(d => d.Name == strSubjectName);
            if (subject == null)
                return 0;

            return subject.DataList.Count;
        }
        #endregion //Create CDataData


        #endregion //Methods
    }
}
