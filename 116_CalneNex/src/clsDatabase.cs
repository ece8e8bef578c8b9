/*
 * Reads server settings and writes recording metadata through SQL text built here and run by
 * clsGeneralTools against one connection string. Archive and backup servers come from
 * clsGeneralSetting rows matched by sequence number; recorder server paths come from a join query.
 * Card and channel IDs are looked up and, when absent, inserted and looked up again, so callers
 * get an ID after a first use. Call rows go either to OfflineCallInfo or to a monthly backup
 * table, which is created on first use from the main table's script with its name replaced.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using DraleDor;
using System.Data;
using BRADATEC;
using System.Collections.ObjectModel;
using MSIEncryption;
using TFDBScriptGenerator;

namespace CalneNex
{
    public class clsDatabase
    {
        /// <summary>
        /// Table identifier passed to the script generator in CreateBackupCallInfoTable to obtain
        /// the OfflineCallInfo create script that backup tables are copied from.
        /// </summary>
        const string c_strOfflineCallInfoTableIdInTF = "fcd50e4e-c20c-41d2-9d29-19d1a27e2e4b";

        /// <summary>
        /// Used for every query here, and also handed to clsGeneralSetting and to the script
        /// generator.
        /// </summary>
        private string m_strConnectionString;

        public clsDatabase(string strConnectionString)
        {
            m_strConnectionString = strConnectionString;          
        }

        /// <summary>
        /// Doubles single quotes so a value can sit inside a quoted SQL literal: it's becomes
        /// it''s. Null stays null, and string concatenation treats null as empty, so a null field
        /// ends up written as ''.
        /// </summary>
        private static string EscapeSql(string strValue)
        {
            return strValue == null ? null : strValue.Replace("'", "''");
        }

        /// <summary>
        /// Builds one clsArchiveServer per row that clsGeneralSetting returns for the archive path
        /// key. Each row's m_iSequence is passed to every lookup, so the name, user, password and
        /// path of one server all come from the same sequence. Only the password goes through the
        /// encrypted getter. The row's ID becomes the server's general setting pointer.
        /// </summary>
        public List<clsArchiveServer> GetArchiveServer()
        {
            List<clsArchiveServer> lstArchiveServer = new List<clsArchiveServer>();
            clsGeneralSetting clsGS = new clsGeneralSetting(m_strConnectionString);
            // The path key both selects the rows and supplies each server's path, so a server
            // counts only if it has a path entry.
            Collection<clsGeneralSetting.clsRow> lstValue = clsGS.GetAllValue("2b2a0262-6173-498d-aa83-bdc6980d12bd");
            for (int i = 0; i < lstValue.Count; i++)
            {
                clsArchiveServer clsAs = new clsArchiveServer();
                clsAs.m_strServerName = clsGS.GetStrValue_WithoutEncription("5c8c059c-b815-4c0b-9fc2-8f2d67289dbb", lstValue[i].m_iSequence);
                clsAs.m_strServerUserName = clsGS.GetStrValue_WithoutEncription("69be0beb-c101-4c00-99f3-cb5067f0bacd", lstValue[i].m_iSequence);
                clsAs.m_strServerPassword = clsGS.GetStrValue_WithEncription("342c0211-6e0d-49d4-a366-46946009584d", lstValue[i].m_iSequence);
                clsAs.m_strPath = clsGS.GetStrValue_WithoutEncription("2b2a0262-6173-498d-aa83-bdc6980d12bd", lstValue[i].m_iSequence);
                clsAs.m_strGeneralSettingPointer = lstValue[i].m_strID;
                lstArchiveServer.Add(clsAs);
            }
            return lstArchiveServer;
        }

        /// <summary>
        /// Uses the same sequence-by-sequence read as GetArchiveServer, keyed on the backup path. A
        /// row is skipped unless its active flag reads exactly 1, so a flag of 0 or 2 drops the
        /// server.
        /// </summary>
        public List<clsBackupServer> GetActiveBackupServer()
        {
            List<clsBackupServer> lstBackupServer = new List<clsBackupServer>();
            clsGeneralSetting clsGS = new clsGeneralSetting(m_strConnectionString);
            Collection<clsGeneralSetting.clsRow> lstValue = clsGS.GetAllValue("7b2c73eb-32b2-473f-9c2e-89909d9449c5");
            for (int i = 0; i < lstValue.Count; i++)
            {
                // Read before anything else, so inactive rows cost only this one lookup.
                int iIsActive = clsGS.GetIntValue("6309224e-0564-4af2-8d58-8b3ef680f5b6", lstValue[i].m_iSequence);
                if (iIsActive == 1)
                {
                    clsBackupServer clsbs = new clsBackupServer();
                    clsbs.m_strServerName = clsGS.GetStrValue_WithoutEncription("c0f6217f-e097-432b-ab6f-12260e7c6b7d", lstValue[i].m_iSequence);
                    clsbs.m_strUserName = clsGS.GetStrValue_WithoutEncription("e98bd5bf-e05d-4df2-aacd-6ddc67704c7e", lstValue[i].m_iSequence);
                    clsbs.m_strPassword = clsGS.GetStrValue_WithEncription("ad68b873-23de-4669-af39-56a85a67ba1f", lstValue[i].m_iSequence);
                    clsbs.m_strPath = clsGS.GetStrValue_WithoutEncription("7b2c73eb-32b2-473f-9c2e-89909d9449c5", lstValue[i].m_iSequence);
                    // Convert.ToBoolean on an int maps 0 to false and any other value to true.
                    clsbs.m_bPathEnable = Convert.ToBoolean(clsGS.GetIntValue("56c88168-0c93-4073-b88a-e99a0fe70b62", lstValue[i].m_iSequence));
                    clsbs.m_strGemeralSettingPointer = lstValue[i].m_strID;
                    lstBackupServer.Add(clsbs);
                }
            }
            return lstBackupServer;
        }

        /// <summary>
        /// Joins each path to its recorder server and keeps only active paths of Type 4. It yields
        /// one clsRecorderServer per path row, so a server with two such paths appears twice. A
        /// failed query returns an empty list, which mainJob treats like having no active server
        /// and polls again.
        /// </summary>
        public List<clsRecorderServer> GetActiveRecordServerPaths()
        {
            string strQuery = " SELECT r.ServerID, r.ServerName, p.Path, p.UserName, p.Password " +
                            " FROM [dbo].[OfflineRecordServerPath] as p " +
                            " inner join [dbo].[OfflineRecordServers] as r " +
                            " on p.RecorderServerPointer = r.TF_Id " +
                            " where p.Type = 4 and p.IsActive = 1";

            DataTable dtbl = new DataTable();
            string strErr = "";
            // strErr is filled on failure but not logged here, so a failing query is only visible
            // as the empty result.
            if (clsGeneralTools.FillDataTable(m_strConnectionString, strQuery, ref dtbl, ref strErr))
                return
                    (from DataRow dr in dtbl.Rows
                     select new clsRecorderServer()
                     {
                         // DBNull.ToString() gives an empty string, and Convert.ToInt32 of that
                         // throws a FormatException, so a row without a ServerID would throw out
                         // of this method.
                         m_iId = Convert.ToInt32(dr["ServerID"].ToString()),
                         m_strMachineName = dr["ServerName"].ToString(),
                         m_strPath = dr["Path"].ToString(),
                         m_strUserName = dr["UserName"].ToString(),
                         m_strPassword = clsStringCipher.Decrypt(dr["Password"].ToString(), "DECRYPTION_KEY_PLACEHOLDER")
                     }).ToList<clsRecorderServer>();
            else
                return new List<clsRecorderServer>();
        }

        /// <summary>
        /// Adds a card row for the recorder server, using the card number as its name, so card 3
        /// gets Name '3'. A server ID of 0 is refused and logged without touching the database.
        /// Both outcomes are logged with the full query text.
        /// </summary>
        private bool InsertIntoCard(int iRecordServerID, int iCardNum)
        {
            if (iRecordServerID != 0)
            {
                string strErr = "";
                string strQuery = "INSERT INTO [dbo].[OfflineCard] ";
                string strCol = " ( [RecordServerID], [CardNum], [Name] ) ";
                // Only integers are concatenated, so no quoting or escaping is needed apart from
                // the quotes around the name.
                string strValue = " ( " + iRecordServerID.ToString() + ", " + iCardNum.ToString() + ", '" + iCardNum.ToString() + "')";
                strQuery += strCol + " VALUES " + strValue;

                try
                {
                    // ExecuteCommand reports failure both through its return value with strErr and
                    // by throwing; both paths log and return false.
                    if (clsGeneralTools.ExecuteCommand(m_strConnectionString, strQuery, ref strErr))
                    {
                        clsMain.m_Log.AddSuccessfullyLog("Insert into Card table : " + strQuery, (int)TFileLogType.DebugLog, (int)TFileModule.Database);
                        return true;
                    }
                    else
                    {
                        clsMain.m_Log.AddExceptionLog("Insert into Card table : " + strQuery + ". ex: " + strErr, (int)TFileLogType.ExceptionLog, (int)TFileModule.Database);
                        return false;
                    }
                }
                catch (Exception ex)
                {
                    clsMain.m_Log.AddExceptionLog("Insert into Card table : " + strQuery + ". ex: " + ex.Message, (int)TFileLogType.ExceptionLog, (int)TFileModule.Database);
                    return false;
                }
            }
            else
            {
                clsMain.m_Log.AddErrorLog("recorde server Id = 0", (int)TFileLogType.ErrorLog, (int)TFileModule.Database);
                return false;
            }
        }

        /// <summary>
        /// Looks up the lowest CardId for this server and card number. If none exists, it inserts a
        /// row and calls itself to read the new ID. It returns false when the lookup query or the
        /// insert fails. iCardID is written only when a row is found, so on false it keeps the
        /// caller's value.
        /// </summary>
        public bool GetCardId(int iRecorderServerId, int iCardNumber, ref int iCardID)
        {
            try
            {
                string strErr = "";
                DataTable dtbl = new DataTable();
                // order by CardId makes row 0 the lowest ID when duplicate rows exist for the same
                // server and card number.
                if (clsGeneralTools.FillDataTable(m_strConnectionString, "SELECT * FROM [OfflineCard] WHERE RecordServerID=" + iRecorderServerId.ToString() + " and CardNum=" + iCardNumber.ToString() + " order by CardId", ref dtbl, ref strErr))
                {
                    if (dtbl.Rows.Count > 0)
                    {
                        iCardID = Convert.ToInt32(dtbl.Rows[0]["CardID"].ToString());
                        clsMain.m_Log.AddReportLog("The ID of card " + iCardNumber.ToString() + " : " + iCardID.ToString(), (int)TFileLogType.DetailLog, (int)TFileModule.Database);
                    }
                    else if (dtbl.Rows.Count == 0)
                    {
                        clsMain.m_Log.AddReportLog("The card  " + iCardNumber.ToString() + " is not in SQl ", (int)TFileLogType.ReportLog, (int)TFileModule.Database);
                        if (!InsertIntoCard(iRecorderServerId, iCardNumber))
                            return false;
                        // The repeated lookup finds the row just inserted and sets iCardID through
                        // the same ref parameter.
                        GetCardId(iRecorderServerId, iCardNumber, ref iCardID);
                    }
                    return true;
                }
                else
                {
                    clsMain.m_Log.AddExceptionLog("Get CardID, Card number : " + iCardNumber.ToString() + ". ex: " + strErr, (int)TFileLogType.ExceptionLog, (int)TFileModule.Database);
                    return false;
                }
            }
            catch (Exception ex)
            {
                clsMain.m_Log.AddExceptionLog("Get CardID, Card number : " + iCardNumber.ToString() + ". ex: " + ex.Message, (int)TFileLogType.ExceptionLog, (int)TFileModule.Database);
                return false;
            }
        }

        /// <summary>
        /// Inserts a channel under a card with ChannelNum fixed at 1 and the given name. The other
        /// columns get fixed values: fax decoding 1, output file type 6 and 0 for the rest. It is
        /// used by the name-based GetChannelId.
        /// </summary>
        private bool InsertIntoChannel(int iRecordServerID, int iCardID, string strChannelName)
        {
            if (iRecordServerID != 0)
            {
                string strErr = "";
                string strQuery = "INSERT INTO [dbo].[OfflineChannel] ";
                string strCol = " ( [RecordServerID], [CardID], [ChannelNum], [Name], [FaxDetection], [FaxDecoding], [OutputFileType], [MdcDetection], [SilenceDetection], [DeleteStars], [EncryptFile]) ";
                // The name is escaped because it is caller text; the IDs are integers.
                string strValue = " ( " + iRecordServerID.ToString() + ", " + iCardID.ToString() + ", 1, '" + EscapeSql(strChannelName) + "', 0, 1, 6, 0, 0, 0, 0)";
                strQuery += strCol + " VALUES " + strValue;

                try
                {
                    if (clsGeneralTools.ExecuteCommand(m_strConnectionString, strQuery, ref strErr))
                    {
                        clsMain.m_Log.AddSuccessfullyLog("Insert into Channel table : " + strQuery, (int)TFileLogType.DebugLog, (int)TFileModule.Database);
                        return true;
                    }
                    else
                    {
                        clsMain.m_Log.AddExceptionLog("Insert into Channel table : " + strQuery + ". ex: " + strErr, (int)TFileLogType.ExceptionLog, (int)TFileModule.Database);
                        return false;
                    }
                }
                catch (Exception ex)
                {
                    clsMain.m_Log.AddExceptionLog("Insert into Channel table : " + strQuery + ". ex: " + ex.Message, (int)TFileLogType.ExceptionLog, (int)TFileModule.Database);
                    return false;
                }
            }
            else
            {
                clsMain.m_Log.AddErrorLog("recorde server Id = 0 ", (int)TFileLogType.ErrorLog, (int)TFileModule.Database);
                return false;
            }
        }

        /// <summary>
        /// Generates the channel name from the server, card and channel. For example, server REC1,
        /// card "2" and channel 5 give REC1:Card2Channel5, and card "0" gives Old
        /// channel:REC1:Card0Channel5. The name goes back through strChannelName before the insert
        /// runs, so the caller sees it even when the insert fails or the server ID is 0.
        /// </summary>
        private bool InsertIntoChannel(int iRecordServerID, int iCardID, int iChannelNum, string strRecordServerName, string strCardNum, ref string strChannelName)
        {
            if (iRecordServerID != 0)
            {
                string strErr = "";
                strChannelName = strRecordServerName + ":Card" + strCardNum + "Channel" + iChannelNum.ToString();
                // This is a string comparison: "00" or " 0" does not get the prefix.
                if (strCardNum == "0")
                    strChannelName = "Old channel:" + strChannelName;
                string strQuery = "INSERT INTO [dbo].[OfflineChannel] ";
                string strCol = " ( [RecordServerID], [CardID], [ChannelNum], [Name], [FaxDetection], [FaxDecoding], [OutputFileType], [MdcDetection], [SilenceDetection], [DeleteStars], [EncryptFile]) ";
                string strValue = " ( " + iRecordServerID.ToString() + ", " + iCardID.ToString() + ", " + iChannelNum.ToString() + ", '" + EscapeSql(strChannelName) + "', 0, 1, 6, 0, 0, 0, 0)";
                strQuery += strCol + " VALUES " + strValue;

                try
                {
                    if (clsGeneralTools.ExecuteCommand(m_strConnectionString, strQuery, ref strErr))
                    {
                        clsMain.m_Log.AddSuccessfullyLog("Insert into Channel table : " + strQuery, (int)TFileLogType.DebugLog, (int)TFileModule.Database);
                        return true;
                    }
                    else
                    {
                        clsMain.m_Log.AddExceptionLog("Insert into Channel table : " + strQuery + ". ex: " + strErr, (int)TFileLogType.ExceptionLog, (int)TFileModule.Database);
                        return false;
                    }
                }
                catch (Exception ex)
                {
                    clsMain.m_Log.AddExceptionLog("Insert into Channel table : " + strQuery + ". ex: " + ex.Message, (int)TFileLogType.ExceptionLog, (int)TFileModule.Database);
                    return false;
                }
            }
            else
            {
                clsMain.m_Log.AddErrorLog("recorde server Id = 0 (" + strRecordServerName + ")", (int)TFileLogType.ErrorLog, (int)TFileModule.Database);
                return false;
            }
        }

        /// <summary>
        /// Finds the lowest ChannelID for the server, card and channel number, returning its stored
        /// name too. If no row exists, it inserts one with a generated name and repeats the lookup,
        /// which reads that name back. strRecordServerName and strCardNum matter only for building
        /// the name.
        /// </summary>
        public bool GetChannelId(int iRecorderServerId, int iCardID, int iChannelNum, ref int iChannelID, ref string strChannelName, string strRecordServerName, string strCardNum)
        {
            try
            {
                string strErr = "";
                DataTable dtbl = new DataTable();
                if (clsGeneralTools.FillDataTable(m_strConnectionString, "SELECT * FROM [OfflineChannel] WHERE RecordServerID=" + iRecorderServerId.ToString() + " and CardID=" + iCardID.ToString() + " and ChannelNum=" + iChannelNum.ToString() + " order by ChannelID", ref dtbl, ref strErr))
                {
                    if (dtbl.Rows.Count > 0)
                    {
                        iChannelID = Convert.ToInt32(dtbl.Rows[0]["ChannelID"].ToString());
                        // An existing row's stored name overrides the caller's value; the
                        // generated form applies only to new rows.
                        strChannelName = dtbl.Rows[0]["Name"].ToString();
                        clsMain.m_Log.AddReportLog("The ID of channel " + iChannelNum.ToString() + " : " + iChannelID.ToString(), (int)TFileLogType.DetailLog, (int)TFileModule.Database);
                    }
                    else if (dtbl.Rows.Count == 0)
                    {
                        clsMain.m_Log.AddReportLog("The channel  " + iChannelNum.ToString() + " is not in SQl ", (int)TFileLogType.ReportLog, (int)TFileModule.Database);
                        if (!InsertIntoChannel(iRecorderServerId, iCardID, iChannelNum, strRecordServerName, strCardNum, ref strChannelName))
                            return false;
                        // The second pass finds the inserted row and fills iChannelID and
                        // strChannelName from it.
                        GetChannelId(iRecorderServerId, iCardID, iChannelNum, ref iChannelID, ref strChannelName, strRecordServerName, strCardNum);
                    }
                    return true;
                }
                else
                {
                    clsMain.m_Log.AddExceptionLog("Get CardID, Card number : " + iChannelNum.ToString() + ". ex: " + strErr, (int)TFileLogType.ExceptionLog, (int)TFileModule.Database);
                    return false;
                }

            }
            catch (Exception ex)
            {
                clsMain.m_Log.AddExceptionLog("Get CardID, Card number : " + iChannelNum.ToString() + ". ex: " + ex.Message, (int)TFileLogType.ExceptionLog, (int)TFileModule.Database);
                return false;
            }
        }

        /// <summary>
        /// Matches on the exact channel name instead of a number. A missing channel is inserted as
        /// ChannelNum 1 with that name, so channels created this way under one card all share
        /// number 1 and differ only by name.
        /// </summary>
        public bool GetChannelId(int iRecorderServerId, int iCardID, string strChannelName, ref int iChannelID)
        {
            try
            {
                string strErr = "";
                DataTable dtbl = new DataTable();
                // Name matching uses the database collation, so case sensitivity follows the
                // server's settings.
                if (clsGeneralTools.FillDataTable(m_strConnectionString, "SELECT * FROM [OfflineChannel] WHERE RecordServerID=" + iRecorderServerId.ToString() + " and CardID=" + iCardID.ToString() + " and Name='" + EscapeSql(strChannelName) + "' order by ChannelID", ref dtbl, ref strErr))
                {
                    if (dtbl.Rows.Count > 0)
                    {
                        iChannelID = Convert.ToInt32(dtbl.Rows[0]["ChannelID"].ToString());
                        clsMain.m_Log.AddReportLog("The ID of channel " + strChannelName + " : " + iChannelID.ToString(), (int)TFileLogType.DetailLog, (int)TFileModule.Database);
                    }
                    else if (dtbl.Rows.Count == 0)
                    {
                        clsMain.m_Log.AddReportLog("The channel  " + strChannelName + " is not in SQl ", (int)TFileLogType.ReportLog, (int)TFileModule.Database);
                        if (!InsertIntoChannel(iRecorderServerId, iCardID, strChannelName))
                            return false;
                        GetChannelId(iRecorderServerId, iCardID, strChannelName, ref iChannelID);
                    }
                    return true;
                }
                else
                {
                    clsMain.m_Log.AddExceptionLog("Get CardID, Card number : " + strChannelName + ". ex: " + strErr, (int)TFileLogType.ExceptionLog, (int)TFileModule.Database);
                    return false;
                }

            }
            catch (Exception ex)
            {
                clsMain.m_Log.AddExceptionLog("Get CardID, Card number : " + strChannelName + ". ex: " + ex.Message, (int)TFileLogType.ExceptionLog, (int)TFileModule.Database);
                return false;
            }
        }

        /// <summary>
        /// Creates a path row with a new GUID. The GUID is returned through strTF_Id before the
        /// insert runs, so the caller holds an ID even if the insert fails. Type is 1 for backup
        /// paths and 0 otherwise, the same mapping that GetPathId queries with.
        /// </summary>
        public bool InsertIntoPath(ref string strTF_Id, string strGeneralSettingPointer, string strPath, bool bBackupPath)
        {
            int iType = 0;
            if (bBackupPath == true)
                iType = 1;

            strTF_Id = clsGeneralTools.CreateGuid();

            string strQuery = "INSERT INTO [dbo].[OfflinePath] ";
            string strCol = " ( [TF_Id],    [Path],    [GeneralSettingPointer],    [Type] ) ";
            // The columns are TF_Id, Path, GeneralSettingPointer and Type, in that order; every
            // text value goes through EscapeSql.
            string strValue = " ( '" + EscapeSql(strTF_Id) + "',    '" + EscapeSql(strPath) + "',    '" + EscapeSql(strGeneralSettingPointer) + "',    " + iType.ToString() + " ) ";
            strQuery += strCol + " VALUES " + strValue;
            try
            {
                string strErr = "";
                if (clsGeneralTools.ExecuteCommand(m_strConnectionString, strQuery, ref strErr))
                {
                    clsMain.m_Log.AddSuccessfullyLog("Insert into OfflinePath table : " + strQuery, (int)TFileLogType.DebugLog, (int)TFileModule.Database);
                    return true;
                }
                else
                {
                    clsMain.m_Log.AddExceptionLog("Insert into OfflinePath table : " + strQuery + ". ex: " + strErr, (int)TFileLogType.ExceptionLog, (int)TFileModule.Database);
                    return false;
                }
            }
            catch (Exception ex)
            {
                clsMain.m_Log.AddExceptionLog("Insert into OfflinePath table : " + strQuery + ". ex: " + ex.Message, (int)TFileLogType.ExceptionLog, (int)TFileModule.Database);
                return false;
            }
        }

        /// <summary>
        /// Matches path, type and setting pointer, and never inserts, unlike the card and channel
        /// lookups. True with an empty strTFId means the query worked but found no row; false means
        /// the query failed. A caller can therefore call InsertIntoPath only on the first case.
        /// </summary>
        public bool GetPathId(ref string strTFId, string strGeneralSettingPointer, string strPath, bool bBackupBath)
        {
            int iType = 0;
            if (bBackupBath == true)
                iType = 1;

            string strQuery = "select TF_Id from [dbo].[OfflinePath] where Path='" + EscapeSql(strPath) + "' and Type=" + iType.ToString() + " and GeneralSettingPointer='" + EscapeSql(strGeneralSettingPointer) + "'";
            string strErr = "";
            DataTable dtbl = new DataTable();
            if (clsGeneralTools.FillDataTable(m_strConnectionString, strQuery, ref dtbl, ref strErr))
            {
                if (dtbl.Rows.Count > 0)
                {
                    // If duplicates exist, the first row returned is used; there is no order by
                    // here.
                    strTFId = dtbl.Rows[0]["TF_Id"].ToString();
                }
                else
                {
                    strTFId = "";
                }
                return true;
            }
            else
            {
                clsMain.m_Log.AddExceptionLog(strErr, (int)TFileLogType.ExceptionLog, (int)TFileModule.Database);
                return false;
            }
        }

        /// <summary>
        /// Builds one INSERT whose column list and value list grow together. Each optional block
        /// appends a column and its value at the same step, which keeps positions aligned. Enums
        /// are written as their underlying numbers through Convert.ChangeType with their own type
        /// code: an enum member whose value is 2 is written as 2. Any table name can be passed,
        /// which is how the backup tables reuse this code.
        /// </summary>
        public bool InsertIntoCallInfo(clsCallInfo ci, string strTableName = "OfflineCallInfo")
        {
            string strQuery = "INSERT INTO [dbo].[" + strTableName + "] ";
            string strCol = " ( [TF_Id],    [CallID],    [IsProccesedMsg],    [RecordServerID],    [CardID],    [ChannelID],    [LocationID],    [FileName],    [SaveType],    [StartSaveDatePersian],    [StartSaveDataGregorian],    [StartSaveTime],    [PersianStartSaveDateTime],    [GregorianStartSaveDateTime],    [WeekDay],    [StartSaveMode],    [EndSaveMode], ";
            // IsProccesedMsg is written as the literal '0' for every new row, whatever the object
            // holds.
            string strValue = " ('" + EscapeSql(ci.m_strTF_Id) + "',   '" + EscapeSql(ci.m_strCallID) + "',   '0',    " + ci.m_iRecordServerID.ToString() + ",    " + ci.m_iCardID.ToString() + ",    " + ci.m_iChannelID.ToString() + ",   '" + EscapeSql(ci.m_strLocationID) + "',   '" + EscapeSql(ci.m_strFileName) + "',    " + Convert.ChangeType(ci.m_nSaveType, ci.m_nSaveType.GetTypeCode()) + ",    " + ci.m_iStartSaveDatePersian.ToString() + ",    " + ci.m_iStartSaveDateGregorian.ToString() + ",    " + ci.m_iStartSaveTime.ToString() + ",    " + ci.m_iPersianStartSaveDateTime.ToString() + ",    " + ci.m_iGregorianStartSaveDateTime.ToString() + ",    " + Convert.ChangeType(ci.m_nWeekDay, ci.m_nWeekDay.GetTypeCode()) + ",    " + Convert.ChangeType(ci.m_nStartSaveMode, ci.m_nStartSaveMode.GetTypeCode()) + ",    " + Convert.ChangeType(ci.m_nEndSaveMode, ci.m_nEndSaveMode.GetTypeCode()) + ", ";
            // RingCount is included only when it has been set. The default of -1 from clsCallInfo
            // leaves the column out.
            if (ci.m_iRingCount != -1)
            {
                strCol += "   [RingCount], ";
                strValue += ci.m_iRingCount + ", ";
            }
            strCol += " [Duration],  [CallType],  [FilesCount], ";
            strValue += ci.m_iDuration + ", " + Convert.ChangeType(ci.m_nCallType, ci.m_nCallType.GetTypeCode()) + ", " + ci.m_iFilesCount + ", ";
            // Optional text columns are added only when they are non-null and non-empty, so an
            // empty caller ID leaves CallerID out rather than storing ''.
            if (ci.m_strCallNumbers != null && ci.m_strCallNumbers.Length > 0)
            {
                strCol += "   [CallNumbers], ";
                strValue += "'" + EscapeSql(ci.m_strCallNumbers) + "', ";
            }
            if (ci.m_strCallerID != null && ci.m_strCallerID.Length > 0)
            {
                strCol += "   [CallerID], ";
                strValue += "'" + EscapeSql(ci.m_strCallerID) + "', ";
            }
            strCol += " [CallerIDType],  [Played],  [PlayLock],  [IsDeleted],  [IsProcessed],  [IsArchived], ";
            // The processing state is written as the enum number, so a fresh clsCallInfo stores
            // the number of BeforeCopyFile.
            strValue += Convert.ChangeType(ci.m_nCallerIDType, ci.m_nCallerIDType.GetTypeCode()) + ", " + ci.m_iPlayed + ", " + ci.m_iPlayLock + ", " + ci.m_iIsDeleted + ", " + Convert.ChangeType(ci.m_nIsProcessed, ci.m_nIsProcessed.GetTypeCode()) + ", " + ci.m_iIsArchived + ", ";
            if (ci.m_strPalsNumber != null && ci.m_strPalsNumber.Length > 0)
            {
                strCol += "   [PalsNumber], ";
                strValue += "'" + EscapeSql(ci.m_strPalsNumber) + "', ";
            }
            if (ci.m_strPRICallerID != null && ci.m_strPRICallerID.Length > 0)
            {
                strCol += "   [PRICallerID], ";
                strValue += "'" + EscapeSql(ci.m_strPRICallerID) + "', ";
            }
            if (ci.m_strPRINumber != null && ci.m_strPRINumber.Length > 0)
            {
                strCol += "   [PRINumber], ";
                strValue += "'" + EscapeSql(ci.m_strPRINumber) + "', ";
            }
            if (ci.m_strPRISubscriber != null && ci.m_strPRISubscriber.Length > 0)
            {
                strCol += "   [PRISubscriber], ";
                strValue += "'" + EscapeSql(ci.m_strPRISubscriber) + "', ";
            }

            // Refrence comes last and closes both lists without a trailing comma. This is why
            // every earlier block ends with ", ".
            strCol += " [Refrence]) ";
            // A null m_strRefrence is written as '' because EscapeSql keeps null and concatenation
            // treats it as empty.
            strValue += "'" + EscapeSql(ci.m_strRefrence) + "' )";

            strQuery += strCol + " VALUES " + strValue;

            try
            {
                // The query is logged at report level before it runs, so a statement that throws
                // can still be seen in the log.
                clsMain.m_Log.AddReportLog(strQuery, (int)TFileLogType.ReportLog, (int)TFileModule.Database);
                string strErr = "";
                if (clsGeneralTools.ExecuteCommand(m_strConnectionString, strQuery, ref strErr))
                {
                    clsMain.m_Log.AddSuccessfullyLog("Insert into CallInfo table : " + strQuery, (int)TFileLogType.DebugLog, (int)TFileModule.Database);
                    // Writes LocationID again for the same TF_Id in offlinecallinfo. Its outcome
                    // does not change this method's return value.
                    string strQuery2 = "update offlinecallinfo set Locationid='" + EscapeSql(ci.m_strLocationID) + "' where TF_Id='" + EscapeSql(ci.m_strTF_Id) + "'";
                    clsGeneralTools.ExecuteCommand(m_strConnectionString, strQuery2, ref strErr);
                    return true;
                }
                else
                {
                    clsMain.m_Log.AddExceptionLog("Insert into CallInfo table : " + strQuery + ". ex: " + strErr, (int)TFileLogType.ExceptionLog, (int)TFileModule.Database);
                    return false;
                }
            }
            catch (Exception ex)
            {
                clsMain.m_Log.AddExceptionLog("Insert into CallInfo table : " + strQuery + ". ex: " + ex.Message, (int)TFileLogType.ExceptionLog, (int)TFileModule.Database);
                return false;
            }
        }

        /// <summary>
        /// Sends the call to a monthly table named from its Persian start date, creating the table
        /// first when it is missing. A failed creation returns false without inserting.
        /// IsTableExisted also returns false when its query fails, which leads to a creation
        /// attempt.
        /// </summary>
        public bool InsertIntoCallInfoBackup(clsCallInfo ci)
        {
            string strBackupTableName = GetCallInfoBackupTableName(ci.m_iStartSaveDatePersian);

            if (!IsTableExisted(strBackupTableName))
            {
                if (!CreateBackupCallInfoTable(strBackupTableName))
                {
                    return false;
                }
            }

            return InsertIntoCallInfo(ci, strBackupTableName);
        }

        /// <summary>
        /// Pads the date to eight digits and keeps the year and month: 14020315 gives
        /// OfflineCallInfo_140203. A short value is padded on the left first, so 2150 becomes
        /// 00002150 and then OfflineCallInfo_000021.
        /// </summary>
        private string GetCallInfoBackupTableName(long iDate)
        {
            string strDate = iDate.ToString("00000000");
            string strYear = strDate.Substring(0, 4);
            string strMonth = strDate.Substring(4, 2);
            return "OfflineCallInfo_" + strYear + strMonth;
        }

        /// <summary>
        /// Looks the name up in sys.tables. Any returned row means the table exists. A failed query
        /// is logged and reported as missing.
        /// </summary>
        private bool IsTableExisted(string strBackupTableName)
        {
            string strQuery = "select * from  sys.tables where name like '" + EscapeSql(strBackupTableName) + "'";
            string strErr = "";
            DataTable dtblResult = new DataTable();
            if (clsGeneralTools.FillDataTable(m_strConnectionString, strQuery, ref dtblResult, ref strErr))
            {
                return dtblResult.Rows.Count > 0;
            }
            else
            {
                clsMain.m_Log.AddExceptionLog("Is table existed " + strBackupTableName + ". ex: " + strErr, (int)TFileLogType.ExceptionLog, (int)TFileModule.Database);
                return false;
            }
        }

        /// <summary>
        /// Asks the script generator for the table-only create script of OfflineCallInfo. It
        /// replaces every occurrence of OfflineCallInfo in the script with the backup name, then
        /// runs the script batch by batch. It returns true only if every batch succeeded.
        /// </summary>
        private bool CreateBackupCallInfoTable(string strBackupTableName)
        {
            TFDBScriptGenerator.clsMain clsM = new TFDBScriptGenerator.clsMain(m_strConnectionString, m_strConnectionString, false);
            string strGeneratedScript = "";
            clsM.GetTableScript(c_strOfflineCallInfoTableIdInTF, ref strGeneratedScript, false, false, "", TFDBScriptGenerator.clsMain.enumTableCreateType.OnlyTable, TFDBScriptGenerator.clsMain.enumScriptType.MsSql2k8Script, false, false, "PRIMARY");

            // The replacement covers the whole text, so any name in the script that contains
            // OfflineCallInfo is changed, not just the table name.
            strGeneratedScript = strGeneratedScript.Replace("OfflineCallInfo", strBackupTableName);

            // GO is a batch separator for SQL Server tools, not a T-SQL statement, so the script
            // is cut there and each piece is sent on its own.
            string[] arrStrSlash = strGeneratedScript.Split(new string[] { "GO" }, StringSplitOptions.None);

            bool bRes = true;
            string strErr = "";
            foreach (string strQuery in arrStrSlash)
            {
                // Pieces that are blank, such as the text after the last GO, are skipped. Line
                // breaks are removed only for this emptiness test; the original piece is what
                // runs.
                string strTemp = strQuery.Replace("\r", "").Replace("\n", "");
                if (strTemp.Trim().Length > 0)
                {
                    // &= keeps running later batches after a failure. The strErr logged below is
                    // whatever the last ExecuteCommand call left in it.
                    bRes &= clsGeneralTools.ExecuteCommand(m_strConnectionString, strQuery, ref strErr);
                }
            }

            if (!bRes)
            {
                clsMain.m_Log.AddExceptionLog("CreateBackupCallInfo " + strBackupTableName + ". ex: " + strErr, (int)TFileLogType.ExceptionLog, (int)TFileModule.Database);
            }
            else
            {
                clsMain.m_Log.AddSuccessfullyLog("CreateBackupCallInfo " + strBackupTableName, (int)TFileLogType.ReportLog, (int)TFileModule.Database);
            }

            return bRes;
        }
    }
}
