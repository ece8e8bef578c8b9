/*
 * Stores alarm messages in TF_Alarm and reads them back, building each SQL statement as text and
 * passing every string value through SqlEscape before quoting it. NewAlarm inserts a row that
 * starts unseen and not done. The four GetAll queries select alarms addressed to every user or to
 * one user id, optionally only unseen ones or only those for one receiver project, and hand the
 * text to ConvertQueryToList. IsSeen and IsDone then set the matching flag on a row found by TF_Id
 * and stamp its date. Rows come back as clsRow objects whose null columns become empty strings or
 * false.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using BRADATEC;
using System.Data.SqlClient;
using System.Data;
using System.Globalization;

namespace DraleDor
{
    /// <summary>
    /// Instances keep no per-call state, so the public methods can be called in any order; each
    /// builds one statement and runs it with m_strConnectionString.
    /// </summary>
    public class clsAlarm : clsServerSMO
    {
        /// <summary>
        /// Every select, insert and update below targets this table, so renaming it here moves all
        /// of them at once.
        /// </summary>
        public const string c_TableName = "TF_Alarm";

        /// <summary>
        /// Both ConvertQueryToList and clsRow(DataRow) index rows by these names, so each constant
        /// must match a column returned by select *; a missing column makes the DataRow indexer
        /// throw when rows are read.
        /// </summary>
        public struct structColumnName
        {
            /// <summary>
            /// The key matched by GetRow, IsSeen and IsDone; it is always compared as a quoted
            /// string literal.
            /// </summary>
            public const string cId = "TF_Id";
            public const string cSenderProjectId = "SenderProjectId";
            public const string cReceiverProjectId = "ReceiverProjectId";
            public const string cMessage = "Message";
                        
            public const string cToUserId = "ToUserId";
            /// <summary>
            /// NewAlarm writes this as the integer 0 or 1, and the GetAll queries test it with =1.
            /// </summary>
            public const string cToAllUser = "ToAllUser";
            /// <summary>
            /// Set once by NewAlarm to the local time in yyyyMMdd HH:mm:ss text.
            /// </summary>
            public const string cCreationDate = "CreationDate";
            /// <summary>
            /// NewAlarm writes 0 and IsSeen writes 1; the NotSeen queries filter on it being 0.
            /// </summary>
            public const string cIsSeen = "IsSeen";  
            public const string cSeenDate = "SeenDate";
            public const string cRunProjectId = "RunProjectId";
            /// <summary>
            /// NewAlarm writes 0 and IsDone writes 1; no query in this class filters on it.
            /// </summary>
            public const string cIsDone = "IsDone";
            public const string cDoneDate = "DoneDate";
        }
   
       

        /// <summary>
        /// The connection string goes to the base constructor and is later read through
        /// m_strConnectionString by every query and command here.
        /// </summary>
        public clsAlarm(string strConnectionString)
            : base(strConnectionString)
        {
        }

        /// <summary>
        /// Doubles each single quote so the value can sit inside a '...' literal, for example it's
        /// becomes it''s; null turns into an empty string rather than throwing.
        /// </summary>
        private static string SqlEscape(string strValue)
        {
            return (strValue == null) ? "" : strValue.Replace("'", "''");
        }

        /// <summary>
        /// Selects every column of the row whose TF_Id equals strID and wraps it in a clsRow. The
        /// result is a default clsRow, with m_strId empty, when no row matches, when more than one
        /// matches, or when anything throws, so callers test m_strId for emptiness to detect a
        /// miss.
        /// </summary>
        public clsRow GetRow(string strID, ref string strLog)
        {
            try
            {
                DataSet ds = new DataSet();
                string strCommand = clsGenerateScript.GenerateSelectCommand(c_TableName, "*", structColumnName.cId + "='" + SqlEscape(strID) + "'");
                clsGeneralTools.FillDataSet(m_strConnectionString, strCommand, ref ds, ref strLog);
                // A duplicate TF_Id is treated the same as a missing one: both fall through to the
                // empty row.
                if (ds.Tables[0].Rows.Count == 1)
                {
                    return new clsRow(ds.Tables[0].Rows[0]);
                }
                else
                {
                    return new clsRow();
                }
            }
            catch (Exception ex)
            {
                // The message is appended to whatever the caller already put in strLog, not
                // written over it.
                strLog += "exception in GetRow : " + ex.Message;
                return new clsRow();
            }
        }

        private List<clsRow> ConvertQueryToList(string strQuery, ref string strLog)
        {            
            DataTable dt = new DataTable();            
            // strLog is passed by ref, so whatever FillDataTable appends reaches the caller.
            bool bResult = BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, strQuery, ref dt, ref strLog);
            List<clsRow> list = new List<clsRow>();

            // Maps each DataRow the same way clsRow(DataRow) does: DBNull strings become "" and
            // DBNull flags become false, while non-null flags go through Convert.ToBoolean, so a
            // bit column or an integer 1 gives true. A query with no rows yields an empty list.
            list = (from DataRow d in dt.Rows
                    select new clsRow
                    {
                        m_strId = (d[structColumnName.cId].ToString()),
                        m_strSenderProjectId = (d[structColumnName.cSenderProjectId] == DBNull.Value ? "" : d[structColumnName.cSenderProjectId].ToString()),
                        m_strReceiverProjectId = (d[structColumnName.cReceiverProjectId] == DBNull.Value ? "" : d[structColumnName.cReceiverProjectId].ToString()),
                        m_strMessage = (d[structColumnName.cMessage] == DBNull.Value ? "" : d[structColumnName.cMessage].ToString()),
                        
                        m_strToUserId = (d[structColumnName.cToUserId] == DBNull.Value ? "" : d[structColumnName.cToUserId].ToString()),
                        m_bToAllUser = (d[structColumnName.cToAllUser] != DBNull.Value && Convert.ToBoolean(d[structColumnName.cToAllUser])),
                        m_strCreationDate = (d[structColumnName.cCreationDate] == DBNull.Value ? "" : d[structColumnName.cCreationDate].ToString()),
                        m_bIsSeen = (d[structColumnName.cIsSeen] != DBNull.Value && Convert.ToBoolean(d[structColumnName.cIsSeen])),
                        m_strSeenDate = (d[structColumnName.cSeenDate] == DBNull.Value ? "" : d[structColumnName.cSeenDate].ToString()),
                        m_strRunProjectId = (d[structColumnName.cRunProjectId] == DBNull.Value ? "" : d[structColumnName.cRunProjectId].ToString()),
                        m_bIsDone = (d[structColumnName.cIsDone] != DBNull.Value && Convert.ToBoolean(d[structColumnName.cIsDone])),
                        m_strDoneDate = (d[structColumnName.cDoneDate] == DBNull.Value ? "" : d[structColumnName.cDoneDate].ToString())
                    }).ToList();
            return list;
        }
        
        /// <summary>
        /// Builds a column list and a value list in step and inserts one alarm. Every string
        /// argument must be non-null because its Length is read outside any try. An empty optional
        /// string leaves its column out of the insert entirely, so the table's own default or null
        /// applies. ToAllUser, CreationDate, IsSeen and IsDone are always written.
        /// </summary>
        public bool NewAlarm(string strSenderProjectId, string strReceiverProjectId, string strMessage, 
            string strToUserId, bool bToAllUser, string strRunProjectId, ref string strLog)
        {
            // The two lists must stay aligned: each region appends to both in the same order, and
            // each adds a comma only if its list already has an entry.
            string strInsertColumn = "";
            string strInsertValue = "";

            #region sendercode for projectId
                                                            
            // Example: with an empty sender and receiver "P2", this block is skipped and the next
            // one leaves columns "ReceiverProjectId" and values "'P2'" with no leading comma.
            if (strSenderProjectId.Length > 0)
            {   strInsertColumn += ((strInsertColumn.Length > 0) ? ", " : "") + structColumnName.cSenderProjectId; 
                strInsertValue += ((strInsertValue.Length > 0) ? ", " : "") + "'" + SqlEscape(strSenderProjectId) + "'";
            }
            #endregion

            #region receivercode for projectId
                                    
            if (strReceiverProjectId.Length > 0)
            {   
                strInsertColumn += ((strInsertColumn.Length > 0) ? ", " : "") + structColumnName.cReceiverProjectId; 
                strInsertValue += ((strInsertValue.Length > 0) ? ", " : "") + "'" + SqlEscape(strReceiverProjectId) + "'";
            }
            #endregion

            #region message
            if (strMessage.Length > 0)
            {
                strInsertColumn += ((strInsertColumn.Length > 0) ? ", " : "") + structColumnName.cMessage;
                strInsertValue += ((strInsertValue.Length > 0) ? ", " : "") + "'" + SqlEscape(strMessage) + "'";
            }
            #endregion

            #region toUserId column
            if (strToUserId.Length > 0)
            {
                strInsertColumn += ((strInsertColumn.Length > 0) ? ", " : "") + structColumnName.cToUserId;
                strInsertValue += ((strInsertValue.Length > 0) ? ", " : "") + "'" + SqlEscape(strToUserId) + "'";
            }                        
            #endregion

            #region toalluser column
                       
            // Convert.ToInt32 turns true into 1 and false into 0, written unquoted so it compares
            // as a number in the =1 filters.
            strInsertColumn += ((strInsertColumn.Length > 0) ? ", " : "") + structColumnName.cToAllUser;
            strInsertValue += ((strInsertValue.Length > 0) ? ", " : "") + Convert.ToInt32(bToAllUser).ToString();

            #endregion
            #region creationdate column
            strInsertColumn += ((strInsertColumn.Length > 0) ? ", " : "") + structColumnName.cCreationDate; 
            // The creation date is the local time, sent as culture-independent text in the
            // yyyyMMdd HH:mm:ss form.
            strInsertValue += ((strInsertValue.Length > 0) ? ", " : "") + "'" + DateTime.Now.ToString("yyyyMMdd HH:mm:ss", CultureInfo.InvariantCulture) + "'";
            #endregion

            #region issen column
            // Starting at 0 makes every new alarm appear in the NotSeen queries until IsSeen is
            // called for it.
            strInsertColumn += ((strInsertColumn.Length > 0) ? ", " : "") + structColumnName.cIsSeen;
            strInsertValue += ((strInsertValue.Length > 0) ? ", " : "") + "0";
            #endregion

            #region runprojectid
            // Only written when non-empty, like the other optional string columns.
            if (strRunProjectId.Length > 0)
            {
                strInsertColumn += ((strInsertColumn.Length > 0) ? ", " : "") + structColumnName.cRunProjectId;
                strInsertValue += ((strInsertValue.Length > 0) ? ", " : "") + "'" + SqlEscape(strRunProjectId) + "'";
            }
            #endregion

            #region isdone
            // SeenDate and DoneDate are not written here; IsSeen and IsDone fill them later.
            strInsertColumn += ((strInsertColumn.Length > 0) ? ", " : "") + structColumnName.cIsDone;
            strInsertValue += ((strInsertValue.Length > 0) ? ", " : "") + "0";
            #endregion

            // Example: sender "A", message "hi", bToAllUser true and the other strings empty give
            // " insert into TF_Alarm(SenderProjectId, Message, ToAllUser, CreationDate, IsSeen,
            // IsDone) values ('A', 'hi', 1, the time text, 0, 0)".
            string strCommand = " insert into " + c_TableName + "(" + strInsertColumn + ") values (" + strInsertValue + ")";

            bool bResult = BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strCommand, ref strLog);
            // On success strLog is left as ExecuteCommand left it; on failure the full statement
            // is appended after " > " so the log shows exactly what was sent.
            if (bResult)
            {
            }
            else
            {
                strLog += " > " + strCommand;
            }

            return bResult;                        
        }        

        /// <summary>
        /// Builds "where [IsSeen]=0 and ([ToAllUser]=1 or [ToUserId]='u')". The parentheses keep
        /// the or inside the IsSeen filter; without them a seen alarm sent to u would match. An
        /// empty strUserId drops the or clause, leaving only alarms sent to all users.
        /// </summary>
        public List<clsRow> GetAllAlarmNotSeenForUserId(string strUserId, ref string strLog)
        {
            string strQuery = " select *  from " + c_TableName + " where [" + structColumnName.cIsSeen + "]=0 and " +
                "       ([" + structColumnName.cToAllUser + "]=1 " + ((strUserId.Length == 0) ? "" : " or [" + structColumnName.cToUserId + "]='" + SqlEscape(strUserId) + "'") + ")";
            return ConvertQueryToList(strQuery, ref strLog);
        }

        /// <summary>
        /// Same user filter as GetAllAlarmNotSeenForUserId but without the IsSeen condition, so
        /// seen alarms are returned too; with an empty user id the where clause is just
        /// ([ToAllUser]=1 ).
        /// </summary>
        public List<clsRow> GetAllAlarmForUserId(string strUserId, ref string strLog)
        {
            string strQuery = " select *  from " + c_TableName + " where " +
                "       ([" + structColumnName.cToAllUser + "]=1 " + ((strUserId.Length == 0) ? "" : " or [" + structColumnName.cToUserId + "]='" + SqlEscape(strUserId) + "'") + ")";
            return ConvertQueryToList(strQuery, ref strLog);
        }

        /// <summary>
        /// An empty strReceiverProjectId adds nothing; otherwise "[ReceiverProjectId]='p' and " is
        /// placed before the parenthesised user group. For example "P1" with user "u" gives
        /// IsSeen=0 and ReceiverProjectId='P1' and (ToAllUser=1 or ToUserId='u').
        /// </summary>
        public List<clsRow> GetAllAlarmNotSeenForUserIdAndReceiverProjectId(string strUserId, string strReceiverProjectId, ref string strLog)
        {
            string strQuery = " select *  from " + c_TableName + " where [" + structColumnName.cIsSeen + "]=0 and " +
                ((strReceiverProjectId.Length == 0) ? "" : "[" + structColumnName.cReceiverProjectId + "]='" + SqlEscape(strReceiverProjectId) + "' and ") +
                "       ([" + structColumnName.cToAllUser + "]=1 " + ((strUserId.Length == 0) ? "" : " or [" + structColumnName.cToUserId + "]='" + SqlEscape(strUserId) + "'") + ")";
            return ConvertQueryToList(strQuery, ref strLog);
        }

        /// <summary>
        /// The receiver and user filters of the previous query without the IsSeen condition; with
        /// both arguments empty it returns every alarm sent to all users.
        /// </summary>
        public List<clsRow> GetAllAlarmForUserIdAndReceiverProjectId(string strUserId, string strReceiverProjectId, ref string strLog)
        {
            string strQuery = " select *  from " + c_TableName + " where " +
                ((strReceiverProjectId.Length == 0) ? "" : "[" + structColumnName.cReceiverProjectId + "]='" + SqlEscape(strReceiverProjectId) + "' and ") +
                "       ([" + structColumnName.cToAllUser + "]=1 " + ((strUserId.Length == 0) ? "" : " or [" + structColumnName.cToUserId + "]='" + SqlEscape(strUserId) + "'") + ")";
            return ConvertQueryToList(strQuery, ref strLog);
        }        

        /// <summary>
        /// Sets IsSeen to 1 and SeenDate to the current local time in the same text form NewAlarm
        /// uses. Calling it again on the same TF_Id overwrites SeenDate with the later time.
        /// </summary>
        public bool IsSeen(string strId, ref string strLog)
        {
            string strCommand = " update " + c_TableName +
                              " set " + structColumnName.cIsSeen + "=1, " + structColumnName.cSeenDate + "='" + DateTime.Now.ToString("yyyyMMdd HH:mm:ss", CultureInfo.InvariantCulture) + "'" +
                              " where " + structColumnName.cId + "='" + SqlEscape(strId) + "'";
            return clsGeneralTools.ExecuteCommand(m_strConnectionString, strCommand, ref strLog);
        }

        /// <summary>
        /// Sets IsDone and DoneDate on the row with that TF_Id; it does not touch IsSeen, so a done
        /// alarm can still appear in the NotSeen queries.
        /// </summary>
        public bool IsDone(string strId, ref string strLog)
        {
            string strCommand = " update " + c_TableName +
                              " set " + structColumnName.cIsDone + "=1, " + structColumnName.cDoneDate + "='" + DateTime.Now.ToString("yyyyMMdd HH:mm:ss", CultureInfo.InvariantCulture) + "'" +
                              " where " + structColumnName.cId + "='" + SqlEscape(strId) + "'";
            return clsGeneralTools.ExecuteCommand(m_strConnectionString, strCommand, ref strLog);
        }



        /// <summary>
        /// A plain holder for one TF_Alarm row. Dates are kept as the text ToString gives for the
        /// column value and are never parsed here.
        /// </summary>
        public class clsRow
        {
            public string m_strId;
            public string m_strSenderProjectId;
            public string m_strReceiverProjectId;
            public string m_strMessage;

            public string m_strToUserId;
            public Boolean m_bToAllUser;
            public string m_strCreationDate;
            public Boolean m_bIsSeen;
            public string m_strSeenDate;
            public string m_strRunProjectId;
            public Boolean m_bIsDone;
            public string m_strDoneDate;

            /// <summary>
            /// The all-empty state GetRow returns for a miss; m_strId being "" is what marks it.
            /// </summary>
            public clsRow()
            {
                m_strId = "";
                m_strSenderProjectId = "";
                m_strReceiverProjectId = "";
                m_strMessage = "";

                m_strToUserId = "";
                m_bToAllUser = false;
                m_strCreationDate = "";
                m_bIsSeen = false;
                m_strSeenDate = "";
                m_strRunProjectId = "";
                m_bIsDone = false;
                m_strDoneDate = "";
            }

            /// <summary>
            /// Copies the arguments as given, with no null mapping, so null strings stay null here
            /// unlike rows read from the database.
            /// </summary>
            public clsRow(string strID, string strSenderProjectId, string strReceiverProjectId, string strMsg,
                string strToUserId, Boolean bToAllUser, string strCreationDate, Boolean bIsSeen, string strSeenDate, 
                string strRunProjectId, Boolean bIsDone, string strDoneDate)
            {
                m_strId = strID;
                m_strSenderProjectId = strSenderProjectId;
                m_strReceiverProjectId = strReceiverProjectId;
                m_strMessage = strMsg;

                m_strToUserId = strToUserId;
                m_bToAllUser = bToAllUser;
                m_strCreationDate = strCreationDate;
                m_bIsSeen = bIsSeen;
                m_strSeenDate = strSeenDate;
                m_strRunProjectId = strRunProjectId;
                m_bIsDone = bIsDone;
                m_strDoneDate = strDoneDate;
            }

            /// <summary>
            /// Every column named in structColumnName must exist in r. TF_Id is read without a
            /// DBNull check, which still gives "" because DBNull's ToString is empty.
            /// </summary>
            public clsRow(DataRow r)
            {
                m_strId = r[structColumnName.cId].ToString();
                m_strSenderProjectId = r[structColumnName.cSenderProjectId] is System.DBNull ? "" : r[structColumnName.cSenderProjectId].ToString();
                m_strReceiverProjectId = r[structColumnName.cReceiverProjectId] is System.DBNull ? "" : r[structColumnName.cReceiverProjectId].ToString();
                m_strMessage = r[structColumnName.cMessage] is System.DBNull ? "" : r[structColumnName.cMessage].ToString();

                m_strToUserId = r[structColumnName.cToUserId] is System.DBNull ? "" : r[structColumnName.cToUserId].ToString();
                m_bToAllUser = !(r[structColumnName.cToAllUser] is System.DBNull) && Convert.ToBoolean(r[structColumnName.cToAllUser]);
                m_strCreationDate = r[structColumnName.cCreationDate] is System.DBNull ? "" : r[structColumnName.cCreationDate].ToString();
                m_bIsSeen = !(r[structColumnName.cIsSeen] is System.DBNull) && Convert.ToBoolean(r[structColumnName.cIsSeen]);
                m_strSeenDate = r[structColumnName.cSeenDate] is System.DBNull ? "" : r[structColumnName.cSeenDate].ToString();
                m_strRunProjectId = r[structColumnName.cRunProjectId] is System.DBNull ? "" : r[structColumnName.cRunProjectId].ToString();
                m_bIsDone = !(r[structColumnName.cIsDone] is System.DBNull) && Convert.ToBoolean(r[structColumnName.cIsDone]);
                m_strDoneDate = r[structColumnName.cDoneDate] is System.DBNull ? "" : r[structColumnName.cDoneDate].ToString();

            }

            /// <summary>
            /// Overwrites all twelve fields of an existing instance with the same assignments as
            /// the full constructor.
            /// </summary>
            public void Fill(string strID, string strSenderProjectId, string strReceiverProjectId, string strMsg,
                string strToUserId, Boolean bToAllUser, string strCreationDate, Boolean bIsSeen, string strSeenDate, 
                string strRunProjectId, Boolean bIsDone, string strDoneDate)
            {
                m_strId = strID;
                m_strSenderProjectId = strSenderProjectId;
                m_strReceiverProjectId = strReceiverProjectId;
                m_strMessage = strMsg;

                m_strToUserId = strToUserId;
                m_bToAllUser = bToAllUser;
                m_strCreationDate = strCreationDate;
                m_bIsSeen = bIsSeen;
                m_strSeenDate = strSeenDate;
                m_strRunProjectId = strRunProjectId;
                m_bIsDone = bIsDone;
                m_strDoneDate = strDoneDate;
            }
        }
    }
}
