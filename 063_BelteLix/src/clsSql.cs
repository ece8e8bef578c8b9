/*
 * Builds and runs the SQL the workers use: reads of pending rows, and updates that record a
 * phone-book match or -1. Table names and text values are escaped and then spliced into the
 * command text. Every call goes through BRADATEC.clsGeneralTools with the connection string given
 * at construction.
 */
using System.Data;

namespace BelteLix
{
    internal class clsSql
    {
        private string m_strConnectionString = "";

        #region Constructor
        public clsSql(string strConnectionString)
        {
            m_strConnectionString = strConnectionString;
        }

        #endregion

        /// <summary>
        /// Doubles single quotes so the value stays inside its '...' literal; for example O'Neil
        /// becomes O''Neil, and null becomes an empty string.
        /// </summary>
        private static string EscapeValue(string strValue)
        {
            return strValue == null ? "" : strValue.Replace("'", "''");
        }

        /// <summary>
        /// Doubles closing brackets so the name stays inside [ ]; for example a]b becomes a]]b.
        /// </summary>
        private static string EscapeName(string strName)
        {
            return strName == null ? "" : strName.Replace("]", "]]");
        }

        #region OfflineCallInfo

        public DataTable GetOfflineCallInfo(string strTableName)
        {
            // Reads at most 100 pending rows, newest first by PersianStartSaveDateTime.
            string strCommand = " select top (100) [TF_Id], [OfflineTone], [OfflineCid], [CallNumbers], [CallerID] " +
                                " from [dbo].[" + EscapeName(strTableName) + "] " +
                                " where ([PhoneBookID] is null) " +
                                " order by PersianStartSaveDateTime desc";
            string strMsgErr = "";
            DataTable dt = new DataTable();
            // The success flag and error text are dropped; the table is returned as FillDataTable
            // left it.
            BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, strCommand, ref dt, ref strMsgErr);
            return dt;
        }


        public bool SetPhoneBookInfoInOfflineCallInfo(string strTableName, string strTf_Id, bool bFound, int iPhoneBookId, string strPhoneBookName, int iPercent)
        {

            string strCommand = "update [dbo].[" + EscapeName(strTableName) + "] set ";
            // Writing -1 marks a row as checked with no match, which takes it out of the is-null
            // filter in GetOfflineCallInfo.
            if (bFound)
                strCommand += "[PhoneBookID] = " + iPhoneBookId + ", [PhoneBookName] = '" + EscapeValue(strPhoneBookName) + "', [PhoneBookPercent] = " + iPercent;
            else
                strCommand += "[PhoneBookID] = -1";

            strCommand += " Where TF_Id='" + EscapeValue(strTf_Id) + "'";

            string strMsgErr = "";
            return BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strCommand, ref strMsgErr);
        }

        #endregion

        #region CallCenterMessage

        public DataTable GetCallCenterMessage(string strTableName)
        {
            // This read has no row limit and covers only rows with Status 1.
            string strCommand = " select [TF_Id], [CallNumber], [CallerID], [IsInternal] " +
                                " from [dbo].[" + EscapeName(strTableName) + "] " +
                                " where Status = 1 and [PhoneBookId] is null";
            string strMsgErr = "";
            DataTable dt = new DataTable();
            BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, strCommand, ref dt, ref strMsgErr);
            return dt;
        }

        public bool SetPhoneBookInfoInCallCenterMessage(string strTableName, string strTf_Id, bool bFound, int iPhoneBookId, string strPhoneBookName, int iPercent)
        {
            string strCommand = "update [dbo].[" + EscapeName(strTableName) + "] set ";
            if (bFound)
                strCommand += "[PhoneBookId] = " + iPhoneBookId + ", [PhoneBookName] = '" + EscapeValue(strPhoneBookName) + "'";
            else
                strCommand += "[PhoneBookId] = -1";

            strCommand += " Where TF_Id='" + EscapeValue(strTf_Id) + "'";
            string strMsgErr = "";
            return BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strCommand, ref strMsgErr);
        }
        #endregion
    }
}
