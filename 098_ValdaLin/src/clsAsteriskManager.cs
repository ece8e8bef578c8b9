/*
 * Fetches one call at a time from an Asterisk server. GetAsteriskFile reads the newest cdr row
 * from the asteriskcdrdb MySQL database and copies that call's recording over SFTP into a
 * year\month\day folder under a local root. It then builds a clsAsteriskCallInfo from the row and
 * deletes the row only if the copy succeeded. Each step opens its own connection or session with
 * the same server name and credentials. When no single row is found, the method sleeps five
 * seconds and returns null, so a caller that loops on it waits between empty polls.
 */
using MSILog;
using MySql.Data.MySqlClient;
using System;
using System.Data;
using System.IO;
using WinSCP;

namespace ValdaLin
{
    public class clsAsteriskManager
    {
        public class clsAsteriskCallInfo
        {
            public enum eCallType
            {
                eNone = 0,
                eIncomming = 1,
                eOutgoing = 2,
                eMiss = 3,
            }
            /// <summary>
            /// Parsed with Convert.ToDateTime, which uses the current culture and throws on text it
            /// cannot parse.
            /// </summary>
            public DateTime m_dtCallData;
            public string m_strDuration;
            public string m_strChannelName;
            public string m_strNumber;
            public string m_strCallerId;
            public string m_strExtention;
            public eCallType m_eCallType = eCallType.eNone;
            /// <summary>
            /// The dcontext text decides the call type, matched case-insensitively.
            /// "from-did-direct" means incoming, or missed when the disposition contains "no
            /// answer", with src as caller ID and dst as extension. "from-internal" means outgoing,
            /// with dst as the dialled number and src as the extension. Any other context stays
            /// eNone and leaves those fields null.
            /// </summary>
            public clsAsteriskCallInfo(string strCallData, string strDuration, string strSrc, string strDst, string strdContext, string strDisposition, string strChannel)
            {
                m_dtCallData = new DateTime();
                m_dtCallData = Convert.ToDateTime(strCallData);
                if (strdContext.ToLower().Contains("from-did-direct"))
                {
                    if (strDisposition.ToLower().Contains("no answer"))
                    {
                        m_eCallType = eCallType.eMiss;
                    }
                    else
                    {
                        m_eCallType = eCallType.eIncomming;
                    }
                    m_strCallerId = strSrc;
                    m_strExtention = strDst;
                }
                else if (strdContext.ToLower().Contains("from-internal"))
                {
                    m_eCallType = eCallType.eOutgoing;
                    m_strNumber = strDst;
                    m_strExtention = strSrc;
                }
                else
                {
                    m_eCallType = eCallType.eNone;
                }
                m_strDuration = strDuration;
                // Keeps the text before the first hyphen, so "SIP/201-0000001a" gives "SIP/201".
                var values = strChannel.Split('-');
                m_strChannelName = values[0];
            }
        }
        /// <summary>
        /// Returns null when no single row is found, when an exception occurs, or when the copy
        /// succeeded but the row could not be deleted. If the copy fails, the info is still
        /// returned and the row stays in place, so the same row is fetched again next time.
        /// strLocalPathRoot must end with a separator, because folder names are appended to it
        /// directly.
        /// </summary>
        public clsAsteriskCallInfo GetAsteriskFile(string strServerName, string strUsername, string strPassword, ref string strLocalPathRoot)
        {
            try
            {
                bool bOk = true;
                DataTable dt = ReadAsteriskDatabase(strServerName, strUsername, strPassword);
                clsMain.g_LogMng.AddReportLog("The number of records in Asterisk MySql : " + dt.Rows.Count.ToString(), 1, 3);
                // The query is limited to one row and an error yields an empty table, so a count
                // of 1 means a call is waiting.
                if (dt.Rows.Count == 1)
                {
                    string strUniqueId = dt.Rows[0]["uniqueid"].ToString();
                    string strCallDate = dt.Rows[0]["calldate"].ToString();
                    string strFileName = dt.Rows[0]["recordingfile"].ToString();
                    string strDuration = dt.Rows[0]["duration"].ToString();
                    string strSrc = dt.Rows[0]["src"].ToString();
                    string strDst = dt.Rows[0]["dst"].ToString();
                    string strdContext = dt.Rows[0]["dcontext"].ToString();
                    string strDisposition = dt.Rows[0]["disposition"].ToString();
                    string strChannel = dt.Rows[0]["channel"].ToString();

                    DateTime dtCall = Convert.ToDateTime(strCallDate);
                    // Only the last '/' segment of recordingfile is used as the file name; an
                    // empty field gives an empty name.
                    var values = strFileName.Split('/');
                    if (values.Length > 0)
                    {
                        string strName = values[values.Length - 1];
                        clsMain.g_LogMng.AddReportLog("FileName : " + strName, 1, 3);
                        bOk &= MoveAsteriskFilesFromRemoteToLocal(strServerName, strUsername, strPassword, strLocalPathRoot, dtCall, strName);

                    }
                    clsAsteriskCallInfo retVal = new clsAsteriskCallInfo(strCallDate, strDuration, strSrc, strDst, strdContext, strDisposition, strChannel);

                    // A failed delete discards the info and returns null even though the file has
                    // already been copied.
                    if (bOk && !DeleteRow(strServerName, strUsername, strPassword, strUniqueId))
                        return null;

                    return retVal;
                }
                else
                {
                    System.Threading.Thread.Sleep(5000);
                }
            }
            catch (Exception exp)
            {
                clsMain.g_LogMng.AddExceptionLog(exp.Message, 1, 3);
            }
            return null;
        }
        /// <summary>
        /// Deletes every cdr row with this uniqueid, using a parameterised command on a connection
        /// opened just for this call.
        /// </summary>
        bool DeleteRow(string strServerName, string strUserName, string strPassword, string strUniqueId)
        {
            try
            {
                MySqlCommand cmd = new MySqlCommand();
                cmd.CommandText = "delete from cdr where uniqueid=@uniqueid";
                cmd.Parameters.AddWithValue("@uniqueid", strUniqueId);
                cmd.Connection = new MySqlConnection(@"Persist Security Info=False;server=" + strServerName + ";database=asteriskcdrdb;uid=" + strUserName + ";password=" + strPassword);
                cmd.Connection.Open();
                cmd.ExecuteNonQuery();
                cmd.Connection.Close();
                clsMain.g_LogMng.AddReportLog("Delete from mysql : " + strUniqueId, 1, 3);
                return true;
            }
            catch (Exception exp)
            {
                clsMain.g_LogMng.AddExceptionLog(exp.Message, 1, 3);
                return false;
            }
        }
        /// <summary>
        /// Logs errors and returns the empty table, which GetAsteriskFile treats as nothing to do.
        /// </summary>
        DataTable ReadAsteriskDatabase(string strServerName, string strUserName, string strPassword)
        {
            DataTable dt = new DataTable();

            try
            {

                string strCon = @"Persist Security Info=False;server=" + strServerName + ";database=asteriskcdrdb;uid=" + strUserName + ";password=" + strPassword;
                MySqlDataAdapter da = new MySqlDataAdapter("select * from cdr order by calldate desc LIMIT 1", strCon);
                da.Fill(dt);
            }
            catch (Exception exp)
            {
                clsMain.g_LogMng.AddExceptionLog("************" + exp.Message, 1, 3);
            }
            return dt;
        }
        bool MoveAsteriskFilesFromRemoteToLocal(string strIp, string strUserName, string strPassword, string strLocalPathRoot, DateTime dtCall, string strFileName)
        {
            string strRemotePath = @"/var/spool/asterisk/monitor/";
            strRemotePath = strRemotePath + dtCall.Year.ToString("0000") + "/" + dtCall.Month.ToString("00") + "/" + dtCall.Day.ToString("00") + "/" + strFileName;

            string strLocalPath = strLocalPathRoot + dtCall.Year.ToString("0000") + @"\" + dtCall.Month.ToString("00") + @"\" + dtCall.Day.ToString("00") + @"\";

            clsMain.g_LogMng.AddReportLog("Remote Path : " + strRemotePath, 1, 3);
            clsMain.g_LogMng.AddReportLog("Local Path : " + strLocalPath, 1, 3);

            // The local folder is created outside the try block, so a failure here reaches
            // GetAsteriskFile's handler instead of returning false.
            if (!Directory.Exists(strLocalPath))
            {
                Directory.CreateDirectory(strLocalPath);
                clsMain.g_LogMng.AddReportLog("CreateDirectory : " + strLocalPath, 1, 3);

            }
            strLocalPath = strLocalPath + strFileName;
            clsMain.g_LogMng.AddReportLog("File in LocalPath : " + strLocalPath, 1, 3);

            try
            {
                // Setup session options
                SessionOptions sessionOptions = new SessionOptions
                {
                    Protocol = Protocol.Sftp,
                    HostName = strIp,
                    UserName = strUserName,
                    Password = strPassword,
                };
                sessionOptions.GiveUpSecurityAndAcceptAnySshHostKey = true;
                using (Session session = new Session())
                {

                    // Connect
                    session.Open(sessionOptions);
                    clsMain.g_LogMng.AddReportLog("Open Session", 1, 3);

                    TransferOptions transferOptions = new TransferOptions();
                    transferOptions.OverwriteMode = OverwriteMode.Overwrite;
                    // Check() throws if the transfer reported an error, and the catch turns that
                    // into false. Passing true removes the remote file after the download, and an
                    // existing local file is overwritten.
                    session.GetFiles(strRemotePath, strLocalPath, true, transferOptions).Check();
                    clsMain.g_LogMng.AddReportLog("Get Files", 1, 3);

                    session.Close();
                    clsMain.g_LogMng.AddReportLog("Close Session", 1, 3);
                }
                return true;
            }
            catch (Exception exp)
            {
                clsMain.g_LogMng.AddExceptionLog(exp.Message, 1, 3);
                return false;
            }
        }

    }
}
