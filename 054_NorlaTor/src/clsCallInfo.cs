/*
 * Holds one pending call read from the database, plus the result flags and save types written back
 * after conversion.
 */
namespace NorlaTor
{
    class clsCallInfo
    {
        public const int m_cIsMp3       = 1;
        public const int m_cError       = 2;
        public const int m_cNoMp3Setting= -1;
        public const int m_cWavSaveType = 2;
        public const int m_cMp3SaveType = 6;
        public string m_strId;
        public string m_strPath;
        public int m_iChannelId;
    }
}
