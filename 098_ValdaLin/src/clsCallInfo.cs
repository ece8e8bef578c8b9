/*
 * Data holders for call records. clsCallInfo collects the attributes of one recorded call as
 * public fields with empty or zero defaults. Its constructor gives each instance a fresh id, used
 * as both the record id and the call id, and marks the record as not yet processed. The other
 * classes only group string constants naming call types, save triggers and number sources. These
 * are split into cls64 and cls32 groups, plus a few values that sit outside both groups.
 */
using LanriLio;
using System;

namespace ValdaLin
{
    class clsCallInfo
    {
        public string m_strTF_Id = "";
        public string m_strCallId = "";
        public string m_strRefrence = "";
        public int m_iRecordServerID = 0;
        public string m_strRecordServerName = "";
        public int m_iCardID=0;
        /// <summary>
        /// Held as UInt64, unlike the int card id above it.
        /// </summary>
        public UInt64 m_iCardNum = 0;
        public int m_iChannelID = 0;
        public int m_iChannelNum = 0;
        public string m_strChannelName = "";
        public string m_strLocationID = "";
        public string m_strFileName = "";
        /// <summary>
        /// The start time is kept in several independent long fields: Persian and Gregorian dates,
        /// a time, and a combined date-time for each calendar. This class derives none of them from
        /// another, so each must be set separately.
        /// </summary>
        public long m_iStartSaveDatePersian = 0;
        public long m_iStartSaveDateGregorian = 0;
        public long m_iStartSaveTime = 0;
        public long m_iPersianStartSaveDateTime = 0;
        public long m_iGregorianStartSaveDateTime = 0;
        /// <summary>
        /// Only m_nIsProcessed is set in the constructor; m_nSaveType and m_nWeekDay start at the
        /// default value of their enum types.
        /// </summary>
        public TFileType m_nSaveType;
        public string m_strStartSaveMode = "";
        public string m_strEndSaveMode = "";
        public int m_iRingCount = 0;
        public TWeekDay  m_nWeekDay;
        public long m_iDuration = 0;
        public string m_strCallType = "";
        /// <summary>
        /// Defaults to 1, unlike the other counters, so a new record counts as one file.
        /// </summary>
        public int m_iFilesCount = 1;
        public string m_strCallNumbers = "";
        public string m_strCallerID = "";
        public string m_strCallCenterSubscriber = "";
        public string m_strOfflineTone = "";
        public string m_strOfflineCid = "";
        public string m_strCallCenterTone = "";
        public string m_strCallCenterCid = "";
        public string m_strMdc = "";
        public string m_strPalsNumber = "";
        public string m_strPRICallerID = "";
        public string m_strPRINumber = "";
        public string m_strPRISubscriber = "";
        public string m_strDTMFCode = "";
        public string m_strFsk = "";
        public string m_strDtmfCid = "";
        public string m_strFskDateTime = "";
        public string m_strCallerIDType = "";
        public int m_iPlayed = 0;
        public int m_iPlayLock = 0;
        public int m_iIsDeleted = 0;
        public int m_iIsArchived = 0;
        public int m_iCartablID = 0;
        public string m_strSecurityCartablID = "";
        public string m_strFaxID = "";
        /// <summary>
        /// Defaults to -1 rather than 0, unlike the other ids and numeric fields.
        /// </summary>
        public int m_iPhoneBookID = -1;
        public string m_strPhoneBookName = "";
        public int m_iPhoneBookPercent = 0;
        public TIsProcessedVaue m_nIsProcessed;
        public string m_strComment = "";
        public string m_strPath = "";
        /// <summary>
        /// Takes one value from BRADATEC.clsGeneralTools.CreateGuid and stores it in both ids, so
        /// they are equal until one of them is reassigned.
        /// </summary>
        public clsCallInfo()
        {
            m_strTF_Id = BRADATEC.clsGeneralTools.CreateGuid();
            m_strCallId = m_strTF_Id;
            m_nIsProcessed = TIsProcessedVaue.BeforeProcess;
        }
    }
    /// <summary>
    /// The cls64 and cls32 groups share no values, so a call type written with one group never
    /// matches a constant from the other.
    /// </summary>
    public class clsCallType
    {
        public class cls64
        {
            public const string c_Null = "Null";
            public const string c_Voice_Call = "Voice_Call";
            public const string c_Incoming_Call = "Incoming_Call";
            public const string c_Outgoing_Call = "Outgoing_Call";
            public const string c_Missed_Call = "Missed_Call";
            public const string c_Manual_Call = "Manual_Call";
            public const string c_Tel_Disconnected_Call = "Tel_Disconnected_Call";
            public const string c_Incoming_Missed_Call = "Incoming_Missed_Call";
            public const string c_Outgoing_Missed_Call = "Outgoing_Missed_Call";
        }
        public class cls32
        {
            public const string c_MANUAL = "MANUAL";
            /// <summary>
            /// Values are compared as exact strings, so these spellings must be kept as written.
            /// </summary>
            public const string c_EXTENTION = "EXTENTION";
            public const string c_OUTGOING = "OUTGOING";
            public const string c_MISSED = "MISSED";
            public const string c_INCOMMING = "INCOMMING";
        }
    }
    /// <summary>
    /// c_Asterisk sits outside both groups and has the same text as clsNumberType.c_Asterisk.
    /// </summary>
    public class clsSaveType
    {
        public const string c_Asterisk = "Asterisk";
        public class cls64
        {
            public const string c_PRI_Network_OnHook = "PRI_Network_OnHook";
            public const string c_PRI_Subscriber_OnHook = "PRI_Subscriber_OnHook";
            public const string c_PRI_Subscriber_OffHook = "PRI_Subscriber_OffHook";
            public const string c_PRI_Network_OffHook = "PRI_Network_OffHook";
            public const string c_Ring = "Ring";
            public const string c_PRI_Ring = "PRI_Ring";
            public const string c_Manual_Stop_Save = "Manual_Stop_Save";
            public const string c_Manual_Start_Save = "Manual_Start_Save";
            public const string c_Silent = "Silent";
            public const string c_Voice = "Voice";
            public const string c_OnHook = "OnHook";
            public const string c_OffHook = "OffHook";
            public const string c_Telephone_Disconnect = "Telephone_Disconnect";
            public const string c_Microphone = "Microphone";
            public const string c_not_used = "not_used";
        }
        public class cls32
        {
            public const string c_BYHOOK = "BYHOOK";
            public const string c_BYCID = "BYCID";
            public const string c_BYRING = "BYRING";
            public const string c_BYUSER = "BYUSER";
            public const string c_BYTIME = "BYTIME";
        }
    }
    /// <summary>
    /// c_None and c_Asterisk sit outside both groups and apply whichever group a record uses.
    /// </summary>
    public class clsNumberType
    {
        public const string c_None = "None";
        public const string c_Asterisk = "Asterisk";

        public class cls64
        {
            public const string c_Pulse_Dial = "Pulse_Dial";
            public const string c_DTMF_Dial = "DTMF_Dial";
            public const string c_DTMF_Voice = "DTMF_Voice";
            public const string c_DTMF_CID = "DTMF_CID";
            public const string c_FSK_CID = "FSK_CID";
            public const string c_PRI_Dial = "PRI_Dial";
            public const string c_PRI_CID = "PRI_CID";
            public const string c_PRI_DID = "PRI_DID";
            public const string c_DTMF_Voice_Left = "DTMF_Voice_Left";
            public const string c_DTMF_Voice_Right = "DTMF_Voice_Right";
        }
        public class cls32
        {
            public const string c_DTMF = "DTMF";
            public const string c_FSK = "FSK";
        }
    }
}
