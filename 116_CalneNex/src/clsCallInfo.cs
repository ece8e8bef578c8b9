/*
 * Carries one recorded call's details until clsDatabase.InsertIntoCallInfo writes them as a row in
 * OfflineCallInfo or a monthly backup table. Most fields map one to one onto table columns. The
 * constructor's defaults decide which optional columns that insert includes.
 */
using BRADATEC;
using DraleDor;

namespace CalneNex
{
    public class clsCallInfo
    {
        /// <summary>
        /// Row key in the call table, also used by InsertIntoCallInfo to find the row again for its
        /// LocationID update.
        /// </summary>
        public string m_strTF_Id = "";
        public string m_strCallID = "";
        public int m_iRecordServerID;
        public string m_strRecordServerName;
        public int m_iCardID;
        public int m_iCardNum;
        public int m_iChannelID;
        public int m_iChannelNum;
        public string m_strChannelName;
        public string m_strLocationID = "";
        public string m_strFaxID = "";
        public string m_strFileName;
        public TFileType m_nSaveType;
        public long m_iStartSaveDatePersian;
        public long m_iStartSaveDateGregorian;
        public long m_iStartSaveTime;
        public long m_iPersianStartSaveDateTime;
        public long m_iGregorianStartSaveDateTime;
        public TWeekDay m_nWeekDay;
        public TSaveMode m_nStartSaveMode;
        public TSaveMode m_nEndSaveMode;
        /// <summary>
        /// A value of -1 means no ring count: InsertIntoCallInfo then leaves the RingCount column
        /// out of the insert.
        /// </summary>
        public int m_iRingCount;
        public long m_iDuration;
        public TCallType m_nCallType;
        public int m_iFilesCount;
        public string m_strCallNumbers;
        public string m_strCallerID;
        public string m_strCallCenterSubscriber;
        public string m_strOfflineTone;
        public string m_strOfflineCid;
        public string m_strCallCenterTone;
        public string m_strCallCenterCid;
        public string m_strMdc;
        public TCallerIDType m_nCallerIDType;
        public int m_iPlayed;
        public int m_iPlayLock;
        public int m_iCartablID;
        public string m_strSecurityCartablID;
        public int m_iIsDeleted;
        public TIsProcessedVaue m_nIsProcessed;
        public int m_iIsArchived;
        public string m_strPalsNumber;
        public string m_strPRICallerID;
        public string m_strPRINumber;
        public string m_strPRISubscriber;
        public int m_iPhoneBookID;
        public string m_strPhoneBookName;
        public int m_iPhoneBookPercent;
        public string m_strComment;
        public string m_strRefrence;
        public string m_strDTMFCode;

        /// <summary>
        /// Gives each call a new GUID as both its row key and its call ID. It marks the call as not
        /// archived, deleted, played or locked, with processing at BeforeCopyFile and one file.
        /// </summary>
        public clsCallInfo()
        {
            m_strTF_Id = clsGeneralTools.CreateGuid();
            m_strCallID = m_strTF_Id;

            m_iIsArchived = 0;
            m_iIsDeleted = 0;
            m_nIsProcessed = TIsProcessedVaue.BeforeCopyFile;
            m_iFilesCount = 1;
            m_iCartablID = 0;
            // The phone-book fields and the comment are not written by InsertIntoCallInfo; these
            // defaults only matter to code that reads the object.
            m_iPhoneBookID = -1;
            m_iPhoneBookPercent = 0;
            // Empty strings rather than null. InsertIntoCallInfo treats null and empty alike for
            // the optional columns it checks, such as PRICallerID, so either leaves the column
            // out.
            m_strPhoneBookName = "";
            m_strCallCenterCid = "";
            m_strCallCenterTone = "";
            m_strOfflineCid = "";
            m_strOfflineTone = "";
            m_strMdc = "";
            m_strPRICallerID = "";
            m_strSecurityCartablID = "";
            m_strCallCenterSubscriber = "";
            m_strComment = "";
            m_iPlayed = 0;
            m_iPlayLock = 0;
            m_iRingCount = -1;
        }
    }
}
