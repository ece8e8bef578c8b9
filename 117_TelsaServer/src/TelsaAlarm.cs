using DraleDor;

namespace TelsaAlarm
{
    /// <summary>
    /// The alarm helper TelsaServer calls by connection string; it writes through DraleDor.clsAlarm (table TF_Alarm).
    /// </summary>
    public class clsMain
    {
        public bool NewAlarm(string strConnectionString, string strSenderProjectId, string strReceiverProjectId, string strMessage,
            string strToUserId, bool bToAllUser, string strRunProjectId, ref string strLog)
        {
            return new clsAlarm(strConnectionString).NewAlarm(strSenderProjectId, strReceiverProjectId, strMessage, strToUserId, bToAllUser, strRunProjectId, ref strLog);
        }
    }
}
