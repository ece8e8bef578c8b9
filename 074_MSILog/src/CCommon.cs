namespace MSILog
{
    /// <summary>
    /// Severity and type that some parts pass to clsLog.Add*Log; the severity is the log level.
    /// </summary>
    public static class CCommon
    {
        public enum eReportServerity { Normal = 1 }
        public enum eReportType { Task }
    }

    /// <summary>
    /// Level and stack frame that some parts pass to clsLog.Add*Log as (iLevel, iFrame).
    /// </summary>
    public static class Log
    {
        public const int m_iHighDetail = 2;
        public const int m_iAllLayer = 3;
    }
}
