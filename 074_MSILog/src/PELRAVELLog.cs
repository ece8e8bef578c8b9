namespace PELRAVELLog
{
    /// <summary>
    /// The name under which some parts use MSILog.clsLog, with the constants they pass to Add*Log
    /// as (iLevel, iFrame).
    /// </summary>
    public class clsLog : MSILog.clsLog
    {
        public const int REPORT = 1;
        public const int LEVEL_THREE = 3;

        public clsLog(string strProjectName, bool bByTcp, int iTcpPort) : base(strProjectName, bByTcp, iTcpPort)
        {
        }
    }
}
