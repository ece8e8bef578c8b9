/*
 * Reads pending call records from a caller-named table, joined with the offline path, channel and
 * record-server tables, into clsCallInfo objects. It also writes processing results or deletion
 * marks back to that table. The archive server settings come from clsGeneralSetting through fixed
 * keys. SQL is built by string concatenation, with SqlText escaping values and SqlName escaping
 * the table name, and run through clsGeneralTools. On failure the database message is logged
 * through clsMain.m_LogMng, and the method returns an empty list or false.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using DraleDor;
using System.IO;
using BRADATEC;
using System.Data;

namespace Telsa4OfflineProcess
{
    /// <summary>
    /// The numeric values line up with the SaveType column. ReadCallInfo maps 0 to .BIN, 1 and 2 to
    /// .WAV, 5 to .tls, 6 to .MP3 and anything else to .OUT.
    /// </summary>
    public enum TFileType
    {
        bin, //0
        wavAlaw_8000HZ_Mono, //1
        wavAlaw_8000HZ_Sterio,//2
        wav24_48000HZ,//3
        tif,//4
        tls,//5
        mp3,//6
        wav24_8000HZ,//7       
    }
    class clsSqlManager
    {
        private clsGeneralSetting m_Setting;
        public string m_strConnectionString = "";

        public clsSqlManager(string strConnectionString)
        {
            m_strConnectionString = strConnectionString;
            m_Setting = new clsGeneralSetting(strConnectionString);
        }

        /// <summary>
        /// Doubles single quotes so the value can sit inside a '...' literal, for example a'b
        /// becomes a''b. Null becomes empty.
        /// </summary>
        private static string SqlText(string strValue)
        {
            return strValue == null ? "" : strValue.Replace("'", "''");
        }

        /// <summary>
        /// Doubles closing brackets so the name can sit inside [...], for example a]b becomes a]]b.
        /// </summary>
        private static string SqlName(string strName)
        {
            return strName == null ? "" : strName.Replace("]", "]]");
        }

        public string GetArchiveServerName()
        {
            string strData = m_Setting.GetStrValue_WithoutEncription("5c8c059c-b815-4c0b-9fc2-8f2d67289dbb");
            return strData;
        }

        public string GetArchiveServerUserName()
        {
            string strData = m_Setting.GetStrValue_WithoutEncription("69be0beb-c101-4c00-99f3-cb5067f0bacd");
            return strData;
        }

        /// <summary>
        /// Read through the _WithEncription getter, unlike the server name and user name.
        /// </summary>
        public string GetArchiveServerPassword()
        {
            string strData = m_Setting.GetStrValue_WithEncription("342c0211-6e0d-49d4-a366-46946009584d");
            return strData;
        }


        public List<clsCallInfo> ReadCallInfo(string strTableName)
        {
            // Selects at most 100 rows that are not deleted and have IsProcessed = -1. It also
            // requires that either the channel has fax detection off or IsFax is already set. The
            // path joins the folder, the file name and an extension chosen by SaveType.
            string strSetectQuery = " SELECT Top 100 p.Path +         i.[FileName] +  CASE i.SaveType"
+ " WHEN 0 THEN '.BIN'"
+ " WHEN 1 THEN '.WAV'"
+ " WHEN 2 THEN '.WAV'"
+ " WHEN 5 THEN '.tls'"
+ " WHEN 6 THEN '.MP3'"
+ " ELSE '.OUT'"
+ " END as Path"
+ " ,         i.[TF_Id]"
+ " ,         c.[OutputFileType]"
+ " ,         c.[AGC]"
+ " ,         c.[FaxDetection]"
+ " ,         c.[MdcDetection]"
+ " ,         i.[filename]"
+ " ,         i.[CallType]"
+ " ,         i.[SaveType]"
+ " ,         i.[ChannelID]"
+ " ,         i.[Duration]"
+ " ,         i.[CallerID]"
+ " ,         i.[CallNumbers]"
+ " ,         i.[PRISubscriber]"
+ " ,         i.[RecordServerId]"
+ " ,         i.[StartSaveDatePersian]"
+ " ,         i.[StartSaveDataGregorian]"
+ " ,         i.[startsavetime]"
+ " ,         i.[Locationid]"
+ " ,         i.[IsFax]"
+ " "
+ " FROM [dbo].[" + SqlName(strTableName) + "] as i"
+ "   inner join [dbo].[OfflinePath] as p "
+ " on  i.[LocationID] = p.[TF_Id] "
+ "  inner join [dbo].[OfflineChannel] as c"
+ " on c.ChannelId = i.ChannelId"
+ "   inner join [dbo].[OfflineRecordServers] as rs"
+ " on   rs.[ServerId] = i.[RecordServerID]"
+ " Where  IsDeleted = 0 and (IsProcessed=-1 ) and (c.FaxDetection=0 or not i.IsFax is null) ";

            DataTable dtTemp = new DataTable();
            string strMessage = "";

          

            // On failure the caller gets an empty list, the same as when no rows match.
            if (clsGeneralTools.FillDataTable(m_strConnectionString, strSetectQuery, ref dtTemp, ref strMessage))
            {
                // Defaults: a null AGC gives gain 1. OutputFileType 6 or FaxDetection/MdcDetection
                // 1 set the flags. A null SaveType gives wavAlaw_8000HZ_Mono. Enum.ToObject keeps
                // out-of-range numbers as undefined enum values.
                return (from DataRow d in dtTemp.Rows
                        select new clsCallInfo()
                        {
                            m_strTF_Id = d["TF_Id"].ToString(),
                            m_strPath = d["Path"] == DBNull.Value ? "" : d["Path"].ToString(),
                            m_iAgcGain = d["AGC"] == DBNull.Value ? 1 : Convert.ToInt32(d["AGC"]),
                            m_bMp3OutputSetting = (d["OutputFileType"] != DBNull.Value && Convert.ToInt32(d["OutputFileType"]) == 6) ? true : false,
                            m_bHasFaxDetectionSetting = (d["FaxDetection"] != DBNull.Value && Convert.ToInt32(d["FaxDetection"]) == 1) ? true : false,
                            m_bHasMdcDetectionSetting = (d["MdcDetection"] != DBNull.Value && Convert.ToInt32(d["MdcDetection"]) == 1) ? true : false,

                            m_strCallNumbers = d["CallNumbers"] == DBNull.Value ? "" : d["CallNumbers"].ToString(),
                            m_strCallerId = d["CallerID"] == DBNull.Value ? "" : d["CallerID"].ToString(),
                            m_strCallType = d["CallType"] == DBNull.Value ? "" : d["CallType"].ToString(),
                            m_strStartSaveDate = d["StartSaveDatePersian"] == DBNull.Value ? "" : d["StartSaveDatePersian"].ToString(),
                            m_strStartSaveTime = d["startsavetime"] == DBNull.Value ? "" : d["startsavetime"].ToString(),
                            m_strDuration = d["Duration"] == DBNull.Value ? "" : d["Duration"].ToString(),

                            m_nSaveType = d["SaveType"] == DBNull.Value ? TFileType.wavAlaw_8000HZ_Mono : (TFileType)Enum.ToObject(typeof(TFileType), Convert.ToInt32(d["SaveType"].ToString()))

                        }).ToList();
            }
            else
            {
                clsMain.m_LogMng.AddExceptionLog(strTableName + ": " + strMessage);
                return new List<clsCallInfo>();
            }

        }

        public bool UpdateCallInfo(string strTableName, string strTF_Id, bool bProcessSuccess,
            string strCallNumbers, string strCallerId, string strMdc, bool bIsMp3)
        {
            string strUpdateQuery = "";

            // IsProcessed = 0 takes the row out of ReadCallInfo's IsProcessed = -1 filter.
            if (bProcessSuccess == false)
            {
                strUpdateQuery = "update [dbo].[" + SqlName(strTableName) + "] set IsProcessed = 0 where TF_Id ='" + SqlText(strTF_Id) + "'";

            }
            else
            {
                // Each optional column is set only when its string is non-empty, so those strings
                // must not be null. For example, tone "123" with MP3 gives "set IsProcessed = 1 ,
                // OfflineTone='123' , SaveType= 6".
                strUpdateQuery = " update [dbo].[" + SqlName(strTableName) + "] set IsProcessed = 1 ";
                strUpdateQuery += strCallNumbers.Length > 0 ? " , OfflineTone='" + SqlText(strCallNumbers) + "' " : "";
                strUpdateQuery += strCallerId.Length > 0 ? " , OfflineCid='" + SqlText(strCallerId) + "' " : "";
                strUpdateQuery += strMdc.Length > 0 ? " , Mdc='" + SqlText(strMdc) + "' " : "";
                strUpdateQuery += bIsMp3 ? " , SaveType= " + (int)TFileType.mp3 : "";
                strUpdateQuery += " where TF_Id ='" + SqlText(strTF_Id) + "' ";
            }

            string strMessage = "";
            if (clsGeneralTools.ExecuteCommand(m_strConnectionString, strUpdateQuery, ref strMessage))
            {

                return true;
            }
            else
            {
                clsMain.m_LogMng.AddExceptionLog(strTableName + ": " + strMessage);
                return false;
            }
        }

        /// <summary>
        /// Setting IsDeleted = 1 excludes the row from ReadCallInfo's IsDeleted = 0 filter.
        /// </summary>
        public bool UpdateCallInfo_IsDelete(string strTableName, string strTF_Id)
        {
            string strUpdateQuery =
                "update [dbo].[" + SqlName(strTableName) + "] set " +
                " IsDeleted = 1 " +
                " where TF_Id ='" + SqlText(strTF_Id) + "'";

            string strMessage = "";
            if (clsGeneralTools.ExecuteCommand(m_strConnectionString, strUpdateQuery, ref strMessage))
            {

                return true;
            }
            else
            {
                clsMain.m_LogMng.AddExceptionLog(strTableName + ": " + strMessage);
                return false;
            }
        }

       


    }
}
