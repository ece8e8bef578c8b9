/*
 * Defines log severity levels and converts them to and from fixed upper-case names such as "INFO"
 * and "DETAIL2".
 */
namespace Generals
{
    public class CLogType
    {
        public enum LogType
        {
            /// <summary>
            /// The seven TXT_LOGTYPE_ members take values 0 to 6 in order; every later member is an
            /// alias sharing one of those values, so Info, Information and Initializing all equal 2
            /// and compare equal to TXT_LOGTYPE_INFO.
            /// </summary>
            TXT_LOGTYPE_EXCEPTION,
            TXT_LOGTYPE_ERROR,
            TXT_LOGTYPE_INFO,
            TXT_LOGTYPE_INFODETAIL,
            TXT_LOGTYPE_INFODETAIL2,
            TXT_LOGTYPE_INFODETAIL3,
            TXT_LOGTYPE_WARNING,
            Error = TXT_LOGTYPE_ERROR,
            Exception = TXT_LOGTYPE_EXCEPTION,
            Information = TXT_LOGTYPE_INFO,
            Info = TXT_LOGTYPE_INFO,
            Initializing = TXT_LOGTYPE_INFO,
            Verbose = TXT_LOGTYPE_INFODETAIL,
            Warning = TXT_LOGTYPE_WARNING,
            LOG_ERROR = TXT_LOGTYPE_ERROR,
            LOG_INFO = TXT_LOGTYPE_INFO,
            LOG_WARNING = TXT_LOGTYPE_WARNING
        }

		public static string GetTxtLogTypeName(LogType LogType)
        {
            string result = "";
            // Because the switch works on the underlying value, aliases need no cases of their
            // own: Verbose resolves to "DETAIL". An integer cast outside 0..6 matches no case and
            // yields "".
            switch (LogType)
            {
                case LogType.TXT_LOGTYPE_INFO:
                    result = "INFO";
                    break;
                case LogType.TXT_LOGTYPE_ERROR:
                    result = "ERROR";
                    break;
                case LogType.TXT_LOGTYPE_EXCEPTION:
                    result = "EXCEPTION";
                    break;
                case LogType.TXT_LOGTYPE_INFODETAIL:
                    result = "DETAIL";
                    break;
                case LogType.TXT_LOGTYPE_INFODETAIL2:
                    result = "DETAIL2";
                    break;
                case LogType.TXT_LOGTYPE_INFODETAIL3:
                    result = "DETAIL3";
                    break;
                case LogType.TXT_LOGTYPE_WARNING:
                    result = "WARNING";
                    break;
            }

            return result;
        }

		public static LogType GetTxtLogTypeCode(string LogTypeName)
        {
            LogType result = LogType.TXT_LOGTYPE_INFO;
            // Matching is exact and case-sensitive. Any unlisted string, including "info" or "",
            // falls through to the INFO default, so an unknown name cannot be told apart from
            // "INFO". Each name produced by GetTxtLogTypeName maps back to the same value here.
            switch(LogTypeName)
            {
                case "INFO":
                    result = LogType.TXT_LOGTYPE_INFO;
                    break;
                case "ERROR":
                    result = LogType.TXT_LOGTYPE_ERROR;
                    break;
                case "EXCEPTION":
                    result = LogType.TXT_LOGTYPE_EXCEPTION;
                    break;
                case "DETAIL":
                    result = LogType.TXT_LOGTYPE_INFODETAIL;
                    break;
                case "DETAIL2":
                    result = LogType.TXT_LOGTYPE_INFODETAIL2;
                    break;
                case "DETAIL3":
                    result = LogType.TXT_LOGTYPE_INFODETAIL3;
                    break;
                case "WARNING":
                    result = LogType.TXT_LOGTYPE_WARNING;
                    break;
            }

            return result;
        }
    }
}
