namespace CalneNex
{
    /// <summary>Log level (MSILog keeps an entry while its level is at most the console's LogLevel) and stack frame of the caller for clsLog's Add*Log.</summary>
    public enum TFileLogType { ReportLog = 1, ErrorLog = 1, ExceptionLog = 1, DetailLog = 2, DebugLog = 3 }

    public enum TFileModule { Database = 3 }
}
