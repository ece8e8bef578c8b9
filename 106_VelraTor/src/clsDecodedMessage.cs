/*
 * Holds the fields parsed from one raw call record: dates as yyyyMMdd, times as HHmmss, and ring
 * and duration as totals of colon-separated parts.
 */
using BRADATEC;

namespace VelraTor
{
    public class clsDecodedMessage
    {
        /// <summary>
        /// Set by decoding to 1 (decoded), 2 (pattern has no format) or 4 (incomplete or failed);
        /// starts at 0.
        /// </summary>
        public int m_iStatus;
        public int m_iStartDate = 0;
        public int m_iStartTime = 0;
        public string m_strExt = "";
        public string m_strCo = "";
        public int m_iDirection = 1;  //Now we have in pattern
        public string m_strCallNumber = "";
        public string m_strCallerID = "";
        public int m_iRing = 0;
        public int m_iDuration = 0;
        public bool m_bIsInternal = false;
        public bool m_bIsTransfer = false;
        public bool m_bIsNotAnswer = false;
        public bool m_bIsAnswer = false;
        public bool m_bIsRC = false;
        public bool m_bD0 = false;

    }
}
