/*
 * Plain data holder for one channel row: GetChannels fills every field from the database, and the
 * defaults below apply only to objects built directly.
 */
using System;

namespace TaldeNor
{
    public class clsChannel
    {
        public string m_strTFId = "";
        public Int32 m_iServerId = 0;
        public string m_strServerName = "";
        public Int32 m_iCardId = 0;
        public Int64 m_iCardNum = 0;
        public Int32 m_iChannelNum = 0;
        public string m_strChannelName = "";
        public string m_strCallCenterCo = "";
        public bool m_bFaxDetection = false, m_bFaxDecoding = false, m_bMdcDetection = false, m_bSilenceDetection = false, m_bDeleteStart = false;
        /// <summary>
        /// These defaults, 2 and 1, match the fallbacks GetChannels uses when OutputFileType or AGC
        /// is NULL.
        /// </summary>
        public int m_iOutputFile =2, m_iAgc = 1;
        public clsChannel()
        {

        }
    }
}
