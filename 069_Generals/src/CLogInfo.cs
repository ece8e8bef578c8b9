/*
 * Carries one log entry: time and type each as value and as text, plus sender and message.
 */
using System;

namespace Generals
{
    public class CLogInfo
    {
        public DateTime LogDateTime;
        public string LogDateTimeStr;
        public CLogType.LogType Logtype;
        public string LogTypeStr;
        public string Sender;
        public string Msg;
    }
}
