/*
 * Holds one decoding pattern in clsRow as plain strings that mirror the CallCenterFormat columns,
 * and keeps process-wide database settings in clsGlobal's static fields.
 */
namespace IxdaTix
{
    public class clsRow
    {
        public string m_strchPatternName;
        public string m_strchPatternKey;
        public string m_strchPatternFormat;
        public string m_strchFilter;
        public string m_strchTransfer;
        public string m_strchInternal;
        public string m_strchIsNotAnswer;
        public string m_strchRowSpliter;
        /// <summary>
        /// Filled from each Pattern's PhysicalLayerId element when settings are loaded.
        /// </summary>
        public string m_strPhysicalLayerId;

        public clsRow(string strPatternName, string strPatternKey, string strPatternFormat, string strFilter, string strTransfer, string strInternal, string strIsNotAnswer, string strRowSpliter, string strPhysicalLayerId)
        {
            m_strchPatternName = strPatternName;
            m_strchPatternKey = strPatternKey;
            m_strchPatternFormat = strPatternFormat;
            m_strchFilter = strFilter;
            m_strchTransfer = strTransfer;

            m_strchInternal = strInternal;
            m_strchIsNotAnswer = strIsNotAnswer;
            m_strchRowSpliter = strRowSpliter;
            m_strPhysicalLayerId = strPhysicalLayerId;
        }
    }

    class clsGlobal
    {
        public static clsDatabase g_Database;
        /// <summary>
        /// Read directly by clsDatabase.GetPatternId, so that query uses this value even when the
        /// instance was built with a different connection string.
        /// </summary>
        public static string g_strConnectionString;

    }
}
