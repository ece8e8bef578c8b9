using MSIEncryption;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;

namespace ValdaLin
{
    /// <summary>
    /// The archive's tables: recorder servers and their paths (as 115_TaldeNor keeps them, the path
    /// password encrypted), cards, channels, archive paths and the monthly call tables
    /// OfflineCallInfo_yyyyMM (Persian year and month), which the offline programs work on.
    /// </summary>
    class clsSqlManager
    {
        string m_strConnectionString;
        const string c_strPasswordKey = "ENCRYPTION_KEY_PLACEHOLDER";

        public clsSqlManager(string strConnectionString)
        {
            m_strConnectionString = strConnectionString;
        }

        DataTable Fill(string strQuery, params object[] arrValues)
        {
            DataTable dt = new DataTable();
            using (SqlConnection con = new SqlConnection(m_strConnectionString))
            using (SqlDataAdapter da = new SqlDataAdapter(Command(strQuery, con, arrValues)))
                da.Fill(dt);
            return dt;
        }

        bool Execute(string strQuery, params object[] arrValues)
        {
            try
            {
                using (SqlConnection con = new SqlConnection(m_strConnectionString))
                {
                    con.Open();
                    Command(strQuery, con, arrValues).ExecuteNonQuery();
                }
                return true;
            }
            catch (Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog(strQuery + ". ex: " + ex.Message, 1, 3);
                return false;
            }
        }

        static SqlCommand Command(string strQuery, SqlConnection con, object[] arrValues)
        {
            SqlCommand cmd = new SqlCommand(strQuery, con);
            for (int i = 0; i < arrValues.Length; i++)
                cmd.Parameters.AddWithValue("@p" + i, arrValues[i] ?? DBNull.Value);
            return cmd;
        }

        /// <summary>The first row the select finds, inserting it first when there is none.</summary>
        DataRow FindOrInsert(string strSelect, string strInsert, params object[] arrValues)
        {
            DataTable dt = Fill(strSelect, arrValues);
            if (dt.Rows.Count == 0 && Execute(strInsert, arrValues))
                dt = Fill(strSelect, arrValues);
            return dt.Rows.Count > 0 ? dt.Rows[0] : null;
        }

        static int Int(object o)
        {
            return o == DBNull.Value ? 0 : Convert.ToInt32(o);
        }

        /// <summary>A path's password, decrypted; one that fails to decrypt is kept as stored, so that path and the
        /// servers after it stay in the list.</summary>
        static string Password(string strStored)
        {
            try
            {
                return strStored.Length == 0 ? "" : clsStringCipher.Decrypt(strStored, c_strPasswordKey);
            }
            catch
            {
                return strStored;
            }
        }

        public List<clsRecorderServer> ReadAllRecordeServer()
        {
            List<clsRecorderServer> listRS = new List<clsRecorderServer>();
            try
            {
                foreach (DataRow r in Fill("select ServerID, TF_Id, ServerName from [dbo].[OfflineRecordServers]").Rows)
                {
                    string strId = r["TF_Id"].ToString();
                    clsRecorderServer rs = new clsRecorderServer();
                    rs.Init(strId, Int(r["ServerID"]), r["ServerName"].ToString(),
                        (from DataRow p in Fill("select * from [dbo].[OfflineRecordServerPath] where RecorderServerPointer = @p0", strId).Rows
                         select new clsRecorderServerPath(p["TF_Id"].ToString(), p["Path"].ToString(), p["UserName"].ToString(),
                             Password(p["Password"].ToString()),
                             (clsRecorderServerPath.eRecordServerType)Int(p["Type"]), Int(p["IsShadow"]) == 1, Int(p["IsActive"]) == 1, strId,
                             clsRecorderServerPath.enumArchiveState.eNone)).ToList());
                    listRS.Add(rs);
                }
            }
            catch (Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog("ReadAllRecordeServer. ex: " + ex.Message, 1, 3);
            }
            return listRS;
        }

        public bool IsValidRecorderServerToInsert(string strServerName)
        {
            return Count("select count(*) from [dbo].[OfflineRecordServers] where ServerName = @p0", strServerName) == 0;
        }

        public bool IsValidRecordServerPathToInsert(string strServerId, string strPath)
        {
            return Count("select count(*) from [dbo].[OfflineRecordServerPath] where RecorderServerPointer = @p0 and Path = @p1", strServerId, strPath) == 0;
        }

        int Count(string strQuery, params object[] arrValues)
        {
            try
            {
                return Int(Fill(strQuery, arrValues).Rows[0][0]);
            }
            catch (Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog(strQuery + ". ex: " + ex.Message, 1, 3);
                return -1;
            }
        }

        /// <summary>Inserts the server with its paths and sets its ServerID from the database. A found server
        /// is a Norvivex recorder (its paths are eNorvivex), so its iType is 1, the type SyraFen connects to.</summary>
        public bool InsertIntoRecorderServer(ref clsRecorderServer rs)
        {
            if (!Execute("insert into [dbo].[OfflineRecordServers] (TF_Id, ServerName, ServerIP, UserName, Password, OfflineProcessShare, IsActive, iType, THWPath, IsShadow) "
                + "values (@p0, @p1, '', '', '', 100, 1, 1, '', 0)", rs.m_strId, rs.m_strServerName))
                return false;
            rs.m_iId = Count("select ServerID from [dbo].[OfflineRecordServers] where TF_Id = @p0", rs.m_strId);
            bool bOk = true;
            foreach (clsRecorderServerPath rsp in rs.m_listPath)
                bOk &= InsertIntoRecorderServerPath(rsp);
            return bOk;
        }

        public bool InsertIntoRecorderServerPath(clsRecorderServerPath rsp)
        {
            return Execute("insert into [dbo].[OfflineRecordServerPath] (TF_Id, Path, UserName, Password, Type, IsShadow, IsActive, RecorderServerPointer) values (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)",
                rsp.m_strId, rsp.m_strPath, rsp.m_strUserName, clsStringCipher.Encrypt(rsp.m_strPassword, c_strPasswordKey), (int)rsp.m_eServerType, rsp.m_bShadow ? 1 : 0, rsp.m_bActive ? 1 : 0, rsp.m_strRecorderServerPointer);
        }

        public bool GetCardId(int iRecordServerID, ulong iCardNum, ref int iCardID)
        {
            DataRow r = FindOrInsert("select CardID from [dbo].[OfflineCard] where RecordServerID = @p0 and CardNum = @p1 order by CardID",
                "insert into [dbo].[OfflineCard] (RecordServerID, CardNum, Name) values (@p0, @p1, @p2)", iRecordServerID, (long)iCardNum, iCardNum.ToString());
            if (r != null) iCardID = Int(r["CardID"]);
            return r != null;
        }

        /// <summary>A new channel is named "server:CardNChannelM" and gets the default channel settings.</summary>
        public bool GetChannelId(int iRecordServerID, int iCardID, int iChannelNum, ref int iChannelID, ref string strChannelName, string strRecordServerName, string strCardNum)
        {
            DataRow r = FindOrInsert("select ChannelID, Name from [dbo].[OfflineChannel] where RecordServerID = @p0 and CardID = @p1 and ChannelNum = @p2 order by ChannelID",
                "insert into [dbo].[OfflineChannel] (RecordServerID, CardID, ChannelNum, Name, FaxDetection, FaxDecoding, OutputFileType, MdcDetection, SilenceDetection, DeleteStars, EncryptFile) "
                + "values (@p0, @p1, @p2, @p3, 0, 1, 6, 0, 0, 0, 0)", iRecordServerID, iCardID, iChannelNum, strRecordServerName + ":Card" + strCardNum + "Channel" + iChannelNum);
            if (r == null) return false;
            iChannelID = Int(r["ChannelID"]);
            strChannelName = r["Name"].ToString();
            return true;
        }

        /// <summary>Looks the channel up by its name; a new one takes the card's next channel number.</summary>
        public bool GetChannelId(int iRecordServerID, int iCardID, string strChannelName, ref int iChannelID, ref int iChannelNum)
        {
            int iNext = Count("select count(*) from [dbo].[OfflineChannel] where RecordServerID = @p0 and CardID = @p1", iRecordServerID, iCardID) + 1;
            DataRow r = FindOrInsert("select ChannelID, ChannelNum from [dbo].[OfflineChannel] where RecordServerID = @p0 and CardID = @p1 and Name = @p2 order by ChannelID",
                "insert into [dbo].[OfflineChannel] (RecordServerID, CardID, ChannelNum, Name, FaxDetection, FaxDecoding, OutputFileType, MdcDetection, SilenceDetection, DeleteStars, EncryptFile) "
                + "values (@p0, @p1, @p3, @p2, 0, 1, 6, 0, 0, 0, 0)", iRecordServerID, iCardID, strChannelName, iNext);
            if (r == null) return false;
            iChannelID = Int(r["ChannelID"]);
            iChannelNum = Int(r["ChannelNum"]);
            return true;
        }

        /// <summary>An archive path not yet registered leaves strLocationTFId empty.</summary>
        public bool GetPathId(ref string strLocationTFId, string strGeneralSettingPointer, string strPath)
        {
            DataTable dt = Fill("select TF_Id from [dbo].[OfflinePath] where Path = @p0 and GeneralSettingPointer = @p1 and Type = 0", strPath, strGeneralSettingPointer);
            strLocationTFId = dt.Rows.Count > 0 ? dt.Rows[0][0].ToString() : "";
            return true;
        }

        public bool InsertIntoPath(ref string strLocationTFId, string strGeneralSettingPointer, string strPath)
        {
            strLocationTFId = BRADATEC.clsGeneralTools.CreateGuid();
            return Execute("insert into [dbo].[OfflinePath] (TF_Id, Path, GeneralSettingPointer, Type) values (@p0, @p1, @p2, 0)", strLocationTFId, strPath, strGeneralSettingPointer);
        }

        public string GetPath(string strLocationTFId)
        {
            DataTable dt = Fill("select Path from [dbo].[OfflinePath] where TF_Id = @p0", strLocationTFId);
            return dt.Rows.Count > 0 ? dt.Rows[0][0].ToString() : "";
        }

        const string c_strCallInfoColumns = "TF_Id, CallId, Refrence, RecordServerID, CardID, ChannelID, LocationID, FileName, StartSaveDatePersian, StartSaveDataGregorian, StartSaveTime, "
            + "PersianStartSaveDateTime, GregorianStartSaveDateTime, SaveType, StartSaveMode, EndSaveMode, RingCount, WeekDay, Duration, CallType, FilesCount, CallNumbers, CallerID, "
            + "PalsNumber, PRICallerID, PRINumber, PRISubscriber, CallerIDType, IsProcessed, IsDeleted, IsArchived";

        /// <summary>Writes the call into its month's table, which is made when it is the month's first call, in the shape of the setup's OfflineCallInfo.</summary>
        public bool InsertIntoCallInfo(clsCallInfo ci)
        {
            string strTable = "OfflineCallInfo_" + (ci.m_iStartSaveDatePersian / 100).ToString("000000");
            if (Count("select count(*) from sys.tables where name = @p0", strTable) == 0
                && !Execute("CREATE TABLE [dbo].[" + strTable + "] ([TF_Id] [uniqueidentifier] NOT NULL PRIMARY KEY, [CallId] [nvarchar] (50) NULL, [Refrence] [nvarchar] (200) NULL, [IsProccesedMsg] [int] NULL, "
                    + "[RecordServerID] [int] NULL, [CardID] [int] NULL, [ChannelID] [int] NULL, [LocationID] [uniqueidentifier] NULL, [FileName] [nvarchar] (200) NULL, "
                    + "[StartSaveDatePersian] [bigint] NULL, [StartSaveDataGregorian] [bigint] NULL, [StartSaveTime] [bigint] NULL, [PersianStartSaveDateTime] [bigint] NULL, "
                    + "[GregorianStartSaveDateTime] [bigint] NULL, [SaveType] [int] NULL, [StartSaveMode] [nvarchar] (50) NULL, [EndSaveMode] [nvarchar] (50) NULL, [RingCount] [int] NULL, "
                    + "[WeekDay] [int] NULL, [Duration] [int] NULL, [CallType] [nvarchar] (50) NULL, [FilesCount] [int] NULL, [CallNumbers] [nvarchar] (100) NULL, [CallerID] [nvarchar] (50) NULL, "
                    + "[PalsNumber] [nvarchar] (50) NULL, [PRICallerID] [nvarchar] (50) NULL, [PRINumber] [nvarchar] (50) NULL, [PRISubscriber] [nvarchar] (50) NULL, "
                    + "[CallerIDType] [nvarchar] (50) NULL, [IsProcessed] [int] NULL, [IsDeleted] [int] NULL, [IsArchived] [int] NULL, [IsFax] [int] NULL, [IsEncrypt] [int] NULL, "
                    + "[OfflineTone] [nvarchar] (100) NULL, [OfflineCid] [nvarchar] (50) NULL, [Mdc] [nvarchar] (50) NULL, [PhoneBookID] [int] NULL, [PhoneBookName] [nvarchar] (100) NULL, "
                    + "[PhoneBookPercent] [int] NULL, [CallCenterTone] [nvarchar] (200) NULL, [CallCenterCid] [nvarchar] (200) NULL, [CallCenterSubscriber] [nvarchar] (200) NULL, "
                    + "[SecurityCartablID] [nvarchar] (50) NULL, [Played] [int] NULL, [PlayLock] [int] NULL)"))
                return false;
            return Execute("insert into [dbo].[" + strTable + "] (" + c_strCallInfoColumns + ") values ("
                + string.Join(", ", c_strCallInfoColumns.Split(',').Select((c, i) => "@p" + i)) + ")",
                ci.m_strTF_Id, ci.m_strCallId, ci.m_strRefrence, ci.m_iRecordServerID, ci.m_iCardID, ci.m_iChannelID, ci.m_strLocationID, ci.m_strFileName, ci.m_iStartSaveDatePersian,
                ci.m_iStartSaveDateGregorian, ci.m_iStartSaveTime, ci.m_iPersianStartSaveDateTime, ci.m_iGregorianStartSaveDateTime, (int)ci.m_nSaveType, ci.m_strStartSaveMode,
                ci.m_strEndSaveMode, ci.m_iRingCount, (int)ci.m_nWeekDay, ci.m_iDuration, ci.m_strCallType, ci.m_iFilesCount, ci.m_strCallNumbers, ci.m_strCallerID, ci.m_strPalsNumber,
                ci.m_strPRICallerID, ci.m_strPRINumber, ci.m_strPRISubscriber, ci.m_strCallerIDType, (int)ci.m_nIsProcessed, ci.m_iIsDeleted, ci.m_iIsArchived);
        }
    }
}
