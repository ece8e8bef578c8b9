/*
 * Moves recorder-server, recorder-path and channel settings between the UI objects and SQL Server
 * tables by building SQL text, with text values quoted through EscapeSql. GetRecorServer reads
 * each server row and calls GetPath once per server to load the paths whose RecorderServerPointer
 * holds that server's TF_Id. UpdateRecorderServer writes the server name back and hands each path
 * to UpdatePath, which inserts or updates it. Passwords are decrypted with clsStringCipher when
 * read, and path passwords are encrypted when written. Channel rows are loaded joined with their
 * server and card, and are edited either several columns at once or one column at a time, keyed by
 * the channel TF_Id.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data.SqlClient;
using System.Data;
using BRADATEC;
using MSIEncryption;
using System.Windows.Forms;
using LanriLio;
using DraleDor;

namespace TaldeNor
{
    public class clsSql
    {
        /// <summary>
        /// Doubles each single quote so the value stays one literal inside the surrounding quotes,
        /// for example it's becomes it''s. A null value becomes the empty string.
        /// </summary>
        private static string EscapeSql(string strValue)
        {
            return strValue == null ? "" : strValue.Replace("'", "''");
        }

        /// <summary>
        /// Builds one ucRecorderServer per row of OfflineRecordServers, each carrying its own path
        /// list. If the dataset holds no table or a row fails to convert, the catch ends the loop
        /// and returns the servers collected so far, which may be none.
        /// </summary>
        public static List<ucRecorderServer> GetRecorServer(string strConnectionString)
        {
            List<ucRecorderServer> list = new List<ucRecorderServer>();
            string strlog = "";
            System.Data.DataSet ds = new DataSet();
            BRADATEC.clsGeneralTools.FillDataSet(strConnectionString, "Select * From OfflineRecordServers", ref ds, ref strlog, "");
            try
            {
                for (int i = 0; i < ds.Tables[0].Rows.Count; i++)
                {
                    bool isActive = ds.Tables[0].Rows[i]["IsActive"].ToString() == "1" ? true : false;
                    // Convert.ToInt32 throws on empty or non-numeric text, which drops this row
                    // and every later one.
                    int iType = Convert.ToInt32(ds.Tables[0].Rows[i]["iType"].ToString());
                    int iServerId = Convert.ToInt32(ds.Tables[0].Rows[i]["ServerID"].ToString());
                    string strTFId = ds.Tables[0].Rows[i]["TF_Id"].ToString();
                    string strServerName = ds.Tables[0].Rows[i]["ServerName"].ToString();
                    string strServerIp = ds.Tables[0].Rows[i]["ServerIP"].ToString();
                    string strUserName = ds.Tables[0].Rows[i]["UserName"].ToString();
                    string strpassword = "";
                    try
                    {
                        // An empty stored password stays empty, and only non-empty text is
                        // decrypted.
                        strpassword = ds.Tables[0].Rows[i]["Password"].ToString().Length == 0 ? "" : clsStringCipher.Decrypt(ds.Tables[0].Rows[i]["Password"].ToString(), "ENCRYPTION_KEY_PLACEHOLDER");
                    }
                    catch
                    {
                        // If decryption throws, the stored text is kept as it is.
                        strpassword = ds.Tables[0].Rows[i]["Password"].ToString().Length == 0 ? "" : ds.Tables[0].Rows[i]["Password"].ToString();
                    }

                    // Runs a separate query for each server, keyed by TF_Id rather than the
                    // numeric ServerID.
                    List<ucRecorderServer.clsRecordServerPath> paths = GetPath(strConnectionString, strTFId);
                    list.Add(new ucRecorderServer(strConnectionString, iServerId, strTFId, strServerName, paths));
                }
            }
            catch
            {

            }
            return list;
        }

        /// <summary>
        /// Reads the paths whose RecorderServerPointer equals the given server TF_Id. As with the
        /// server password, a path password that fails to decrypt is kept as the raw stored text.
        /// </summary>
        private static List<ucRecorderServer.clsRecordServerPath> GetPath(string strConnectionString, string strRecordServerId)
        {
            List<ucRecorderServer.clsRecordServerPath> list = new List<ucRecorderServer.clsRecordServerPath>();
            string strlog = "";
            System.Data.DataSet ds = new DataSet();
            BRADATEC.clsGeneralTools.FillDataSet(strConnectionString, "select * from OfflineRecordServerPath where RecorderServerPointer='" + EscapeSql(strRecordServerId) + "'", ref ds, ref strlog, "");
            try
            {
                for (int i = 0; i < ds.Tables[0].Rows.Count; i++)
                {
                    string strTFId = ds.Tables[0].Rows[i]["TF_Id"].ToString();
                    string strPath = ds.Tables[0].Rows[i]["Path"].ToString();
                    string strUserName = ds.Tables[0].Rows[i]["UserName"].ToString();
                    string password = ds.Tables[0].Rows[i]["Password"].ToString();
                    try
                    {
                        if (password.Length != 0)
                            password = clsStringCipher.Decrypt(password, "ENCRYPTION_KEY_PLACEHOLDER");
                    }
                    catch
                    {
                        // The stored text is kept.
                    }
                    // A non-numeric Type throws into the outer catch, so this path and all later
                    // ones are left out of the result.
                    int iPathType = Convert.ToInt32(ds.Tables[0].Rows[i]["Type"].ToString());
                    // Only the exact text "1" counts as true here; any other value gives false.
                    bool bShadow = ds.Tables[0].Rows[i]["IsShadow"].ToString() == "1" ? true : false;
                    bool bActive = ds.Tables[0].Rows[i]["IsActive"].ToString() == "1" ? true : false;

                    list.Add(new ucRecorderServer.clsRecordServerPath(strTFId, strPath, strUserName, password, iPathType, bShadow, bActive));
                }
            }
            catch
            {

            }
            return list;
        }

        /// <summary>
        /// Writes back only ServerName, keyed by TF_Id, and then upserts every path in m_arrPath.
        /// The &amp;= keeps going after a failure, so later paths are still written, but a single
        /// false makes the whole result false. Path rows no longer in m_arrPath are not removed
        /// here; DeletePath does that for one id at a time.
        /// </summary>
        public static bool UpdateRecorderServer(string strConnectionString, ucRecorderServer rs)
        {
            bool bResult = true;
            string strLog = "";
            try
            {
                bResult &= BRADATEC.clsGeneralTools.ExecuteCommand(strConnectionString, " update OfflineRecordServers set ServerName='" + EscapeSql(rs.m_strRecordServerName) + "'  where TF_Id='" + EscapeSql(rs.m_strId) + "'", ref strLog, "");



                for (int i = 0; i < rs.m_arrPath.Count; i++)
                {
                    bResult &= UpdatePath(strConnectionString, rs.m_strId, rs.m_arrPath[i]);
                }
            }

            catch
            {

            }
            return bResult;
        }

        /// <summary>
        /// Checks for an existing path row with the same TF_Id: if there is none it inserts the
        /// path under strRecordServerId, otherwise it overwrites every column except
        /// RecorderServerPointer. Any exception, including a missing result table, returns false.
        /// </summary>
        private static bool UpdatePath(string strConnectionString, string strRecordServerId, ucRecorderServer.clsRecordServerPath p)
        {
            try
            {
                bool bResult = true;
                string strLog = "";

                System.Data.DataSet ds = new DataSet();
                bResult &= BRADATEC.clsGeneralTools.FillDataSet(strConnectionString, " select *  from OfflineRecordServerPath  where TF_Id='" + EscapeSql(p.m_strId) + "'", ref ds, ref strLog, "");
                if (ds.Tables[0].Rows.Count == 0)
                {
                    bResult &= InsertPath(strConnectionString, strRecordServerId, p, ref strLog);
                }
                else
                {
                    // The password is encrypted again on every update, so m_strPassword must hold
                    // the plain value that GetPath produced.
                    bResult &= BRADATEC.clsGeneralTools.ExecuteCommand(strConnectionString, " update OfflineRecordServerPath set " +
                                                                                   " Path='" + EscapeSql(p.m_strPath) + "', " +
                                                                                   " IsShadow=" + (p.m_bShadow ? 1 : 0).ToString() + ", " +
                                                                                   " IsActive=" + (p.m_bActive ? 1 : 0).ToString() + ", " +
                                                                                   " UserName='" + EscapeSql(p.m_strUserName) + "', " +
                                                                                   " Password='" + EscapeSql(clsStringCipher.Encrypt(p.m_strPassword, "ENCRYPTION_KEY_PLACEHOLDER")) + "', " +
                                                                                   " Type=" + p.m_iType.ToString() +
                                                                                   " where TF_Id='" + EscapeSql(p.m_strId) + "'", ref strLog, "");

                }

                return bResult;

            }
            catch
            {
                return false;
            }

        }

        /// <summary>
        /// Inserts only the TF_Id and name. The other columns get fixed values: empty IP, user,
        /// password and THWPath, OfflineProcessShare 100, and IsActive, iType and IsShadow 0.
        /// ServerID is not in the column list, and paths are not written here. GetRecordeerServerId
        /// reads back whatever ServerID the table holds for this TF_Id.
        /// </summary>
        public static bool InsetRecordServer(string strConnectionString, ucRecorderServer rs)
        {
            string strLog = "";
            string strFeilds = "TF_Id,                   ServerName,                      ServerIP, UserName, Password, OfflineProcessShare, IsActive, iType, THWPath, IsShadow";
            string strVlaues = "'" + EscapeSql(rs.m_strId) + "',     '" + EscapeSql(rs.m_strRecordServerName) + "',          '',       '',        '',      100,                    0,          0,     '',        0";
            return BRADATEC.clsGeneralTools.ExecuteCommand(strConnectionString, "insert into OfflineRecordServers (" + strFeilds + ") values (" + strVlaues + ")", ref strLog, "");
        }

        /// <summary>
        /// Links the path to its server by storing the server TF_Id in RecorderServerPointer, the
        /// same column GetPath filters on. Booleans are written as 1 or 0 and the password is
        /// encrypted. Any log text from the helper comes back through strLog.
        /// </summary>
        public static bool InsertPath(string strConnectionString, string strRecorderServerId, ucRecorderServer.clsRecordServerPath p, ref string strLog)
        {
            string strFeilds = "TF_Id,          Path,      UserName,       Password,                   Type,                       IsShadow,               IsActive,                 RecorderServerPointer";
            string strVlaues = "'" + EscapeSql(p.m_strId) + "',  '" + EscapeSql(p.m_strPath) + "',  '" + EscapeSql(p.m_strUserName) + "',  '" + EscapeSql(clsStringCipher.Encrypt(p.m_strPassword, "ENCRYPTION_KEY_PLACEHOLDER")) + "', " + p.m_iType.ToString() + ", " + (p.m_bShadow ? 1 : 0).ToString() + ", " + (p.m_bActive ? 1 : 0).ToString() + ",  '" + EscapeSql(strRecorderServerId) + "'";
            return BRADATEC.clsGeneralTools.ExecuteCommand(strConnectionString, "insert into OfflineRecordServerPath (" + strFeilds + ") values (" + strVlaues + ")", ref strLog, "");
        }

        /// <summary>
        /// Deletes only the server row, by TF_Id. Path rows whose RecorderServerPointer holds this
        /// id are not touched by this statement.
        /// </summary>
        public static bool DeleteRecorderServer(string strConnectionString, string strRecorderServerId, ref string strLog)
        {
            return BRADATEC.clsGeneralTools.ExecuteCommand(strConnectionString, "delete from OfflineRecordServers where TF_Id='" + EscapeSql(strRecorderServerId) + "'", ref strLog, "");
        }

        public static bool DeletePath(string strConnectionString, string strRecorderServerPathId, ref string strLog)
        {
            return BRADATEC.clsGeneralTools.ExecuteCommand(strConnectionString, "delete from OfflineRecordServerPath where TF_Id='" + EscapeSql(strRecorderServerPathId) + "'", ref strLog, "");
        }

        /// <summary>
        /// Takes the numeric ServerID, not the TF_Id, so callers that hold only a TF_Id need
        /// GetRecordeerServerId first. Each call-info table is queried in turn, and the first table
        /// with a matching row returns true. Tables whose query fails are skipped, so a failure in
        /// every table reads as "not used".
        /// </summary>
        public static bool ISRecorderServerUsed(string strConnectionString, int iRecorderServerId, ref string strLog)
        {
            List<string> list = DraleDor.clsGeneralTools.GetAllCallInfoTables(strConnectionString);
            for (int i = 0; i < list.Count; i++)
            {
                // The table name is inserted as returned, without quoting; with id 7 the query
                // ends in RecordServerID=7.
                string strSql = String.Format(" select * from {0} where RecordServerID={1}", list[i], iRecorderServerId);
                DataTable dt = new DataTable();
                if (BRADATEC.clsGeneralTools.FillDataTable(strConnectionString, strSql, ref dt, ref strLog, ""))
                {
                    if (dt.Rows.Count > 0)
                        return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Returns the ServerID of the first row with this TF_Id. It returns 0 when no row matches
        /// or the query fails.
        /// </summary>
        public static int GetRecordeerServerId(string strConnectionString, string strId)
        {
            string sql = "select ServerID from [dbo].[OfflineRecordServers] where TF_Id='" + EscapeSql(strId) + "'";
            DataTable dt = new DataTable();
            string strlog = "";
            if (BRADATEC.clsGeneralTools.FillDataTable(strConnectionString, sql, ref dt, ref strlog, ""))
            {
                if (dt.Rows.Count > 0)
                {
                    return Convert.ToInt32(dt.Rows[0][0]);
                }
            }
            return 0;
        }

        /// <summary>
        /// The inner joins drop any channel whose RecordServerID or CardID has no matching server
        /// or card row. The helper's return value is ignored, so a failed query yields whatever
        /// rows dt holds, normally none. There is no try here, so a conversion error reaches the
        /// caller.
        /// </summary>
        public static List<clsChannel> GetChannels(string strConnectionString)
        {
            List<clsChannel> list = new List<clsChannel>();
            string sql = " SELECT ch.TF_Id, rs.ServerID, rs.ServerName, c.CardID, c.CardNum, ch.ChannelNum, ch.Name, ch.CallCenterCo, ch.FaxDecoding, ch.FaxDetection, ch.MdcDetection, ch.EncryptFile, ch.SilenceDetection, ch.DeleteStars, ch.OutputFileType, ch.AGC " +
                         " FROM [dbo].[OfflineChannel] as ch " +
                         " inner join[dbo].[OfflineRecordServers] as rs" +
                         " on rs.ServerID = ch.RecordServerID" +
                         " inner join[dbo].[OfflineCard] as c" +
                         " on c.CardID = ch.CardID";
            DataTable dt = new DataTable();
            string strlog = "";
            // Convert.ToBoolean on text accepts only "True" or "False" in any case, so the flag
            // columns must come back as bit values; text such as "1" throws.
            BRADATEC.clsGeneralTools.FillDataTable(strConnectionString, sql, ref dt, ref strlog, "");
            list = dt.Rows.OfType<DataRow>().Select(d => new clsChannel
            {
                m_strTFId = d["TF_Id"].ToString(),
                m_iServerId = Convert.ToInt32(d["ServerID"].ToString()),
                m_strServerName = d["ServerName"].ToString(),
                m_iCardId = Convert.ToInt32(d["CardID"].ToString()),
                m_iCardNum = Convert.ToInt64(d["CardNum"].ToString()),
                m_iChannelNum = Convert.ToInt32(d["ChannelNum"].ToString()),
                m_strChannelName = d["Name"].ToString(),
                m_strCallCenterCo = d["CallCenterCo"] == System.DBNull.Value ? "" : d["CallCenterCo"].ToString(),
                m_bFaxDetection = d["FaxDetection"] == System.DBNull.Value ? false : Convert.ToBoolean(d["FaxDetection"].ToString()),
                m_bFaxDecoding = d["FaxDecoding"] == System.DBNull.Value ? false : Convert.ToBoolean(d["FaxDecoding"].ToString()),
                m_bMdcDetection = d["MdcDetection"] == System.DBNull.Value ? false : Convert.ToBoolean(d["MdcDetection"].ToString()),
                m_bSilenceDetection = d["SilenceDetection"] == System.DBNull.Value ? false : Convert.ToBoolean(d["SilenceDetection"].ToString()),
                m_bDeleteStart = d["DeleteStars"] == System.DBNull.Value ? false : Convert.ToBoolean(d["DeleteStars"].ToString()),
                m_iOutputFile = d["OutputFileType"] == System.DBNull.Value ? 2 : Convert.ToInt32(d["OutputFileType"].ToString()),
                m_iAgc = d["AGC"] == System.DBNull.Value ? 1 : Convert.ToInt32(d["AGC"].ToString())
            }).ToList();
            return list;

        }

        /// <summary>
        /// Sets six columns in one statement, writing the integers unchanged. FaxDecoding,
        /// SilenceDetection and DeleteStars are left as they are. It returns the helper's result,
        /// or false if an exception is thrown.
        /// </summary>
        public static bool UpdateChannel(string strConnectionString,string strTFId, string strChannelName, string strCallCenterCo, int iFaxDetection,int iMdcDetection, int iOutputValue, int iAgc)
        {
            try
            {
                string strlog = "";
                string sql = " update [dbo].[OfflineChannel] " +
                          " set Name='" + EscapeSql(strChannelName) + "', " +
                          " CallCenterCo='" + EscapeSql(strCallCenterCo) + "', " +
                          " FaxDetection=" + iFaxDetection.ToString()  + ", " +
                          " MdcDetection=" + iMdcDetection.ToString() + ", " +
                          " OutputFileType=" + iOutputValue.ToString() + ", " +
                          " AGC=" + iAgc.ToString() +
                          " where TF_Id = '" + EscapeSql(strTFId) + "'";
                return BRADATEC.clsGeneralTools.ExecuteCommand(strConnectionString, sql, ref strlog,"");
            }
            catch
            {
                return false;
            }
        }
        /// <summary>
        /// Each of the single-column setters from here down follows the same pattern: one UPDATE
        /// keyed by TF_Id, returning the helper's result, or false on an exception.
        /// </summary>
        public static bool UpdateChannelName(string strConnectionString, string strTFId, string strValue)
        {
            try
            {
                string strlog = "";
                string sql = "update [dbo].[OfflineChannel] set Name='" + EscapeSql(strValue) + "' where TF_Id = '" + EscapeSql(strTFId) + "'";
                return BRADATEC.clsGeneralTools.ExecuteCommand(strConnectionString, sql, ref strlog, "");
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// The value is quoted and stored as given, so an empty string stores empty text rather
        /// than the NULL that GetChannels maps to "".
        /// </summary>
        public static bool UpdateChannelCallCenterCo(string strConnectionString, string strTFId, string strValue)
        {
            try
            {
                string strlog = "";
                string sql = "update [dbo].[OfflineChannel] set CallCenterCo='" + EscapeSql(strValue) + "' where TF_Id = '" + EscapeSql(strTFId) + "'";
                return BRADATEC.clsGeneralTools.ExecuteCommand(strConnectionString, sql, ref strlog, "");
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// The integer goes into the SQL unchanged; GetChannels reads the column back as a boolean.
        /// </summary>
        public static bool UpdateChannelFaxDetection(string strConnectionString, string strTFId, int iValue)
        {
            try
            {
                string strlog = "";
                string sql = "update [dbo].[OfflineChannel] set FaxDetection=" + iValue.ToString() + " where TF_Id = '" + EscapeSql(strTFId) + "'";
                return BRADATEC.clsGeneralTools.ExecuteCommand(strConnectionString, sql, ref strlog, "");
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// Written the same way as FaxDetection, as a raw integer read back as a boolean by
        /// GetChannels.
        /// </summary>
        public static bool UpdateChannelMdcDetection(string strConnectionString, string strTFId, int iValue)
        {
            try
            {
                string strlog = "";
                string sql = "update [dbo].[OfflineChannel] set MdcDetection=" + iValue.ToString() + " where TF_Id = '" + EscapeSql(strTFId) + "'";
                return BRADATEC.clsGeneralTools.ExecuteCommand(strConnectionString, sql, ref strlog, "");
            }
            catch
            {
                return false;
            }
        }
        /// <summary>
        /// A NULL here would read back as 2 in GetChannels, but this setter always stores the
        /// integer it is given.
        /// </summary>
        public static bool UpdateChannelOutputType(string strConnectionString, string strTFId, int iValue)
        {
            try
            {
                string strlog = "";
                string sql = "update [dbo].[OfflineChannel] set OutputFileType=" + iValue.ToString() + " where TF_Id = '" + EscapeSql(strTFId) + "'";
                return BRADATEC.clsGeneralTools.ExecuteCommand(strConnectionString, sql, ref strlog, "");
            }
            catch
            {
                return false;
            }
        }
        /// <summary>
        /// A NULL here would read back as 1 in GetChannels; this setter stores the given integer.
        /// </summary>
        public static bool UpdateChannelAgc(string strConnectionString, string strTFId, int iValue)
        {
            try
            {
                string strlog = "";
                string sql = "update [dbo].[OfflineChannel] set Agc=" + iValue.ToString() + " where TF_Id = '" + EscapeSql(strTFId) + "'";
                return BRADATEC.clsGeneralTools.ExecuteCommand(strConnectionString, sql, ref strlog, "");
            }
            catch
            {
                return false;
            }
        }
    }
}
