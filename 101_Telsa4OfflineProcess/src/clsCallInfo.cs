/*
 * Holds one offline call's settings and metadata as public fields: identifier, path and save type;
 * fax, MDC and MP3 options; an AGC gain defaulting to 1; and call numbers, caller ID, call type,
 * save date, save time and duration, all stored as strings.
 */
namespace Telsa4OfflineProcess
{
    class clsCallInfo
    {
        #region public Member
        public string m_strTF_Id = "";
        public string m_strPath = "";
        public TFileType m_nSaveType;
        public bool m_bHasFaxDetectionSetting = false;
        public bool m_bHasMdcDetectionSetting = false;
        public bool m_bMp3OutputSetting = false;
        public int m_iAgcGain = 1;
        public string m_strCallNumbers = "";
        public string m_strCallerId = "";
        public string m_strCallType = "";
        public string m_strStartSaveDate = "";
        public string m_strStartSaveTime = "";
        public string m_strDuration = "";
        #endregion
    }
}
