/*
 * Reads pending call rows, per-channel settings and the file server name for the convertor, and
 * writes conversion results back. Reads go through clsGeneralTools.FillDataTable, which reports
 * failure by its return value and an exception text, while the update runs its own parameterized
 * SqlCommand. A failed read gives an empty list or false, and a failed update is logged and
 * returns false.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using MSILog;
using BRADATEC;

namespace NorlaTor
{
    /// <summary>
    /// This object reads and updates the call records in the database
    /// </summary>
    class clsSql
    {
        /// <summary>
        /// Set once in the constructor from the command-line argument and used by every query.
        /// </summary>
        private string m_strConnectionString = "";


        public clsSql(string strConnectionString)
        {
            m_strConnectionString = strConnectionString;
        }

        /// <summary>
        /// get file server name
        /// </summary>
        /// <returns>file server name</returns>
        public string GetFileServer()
        {
            // A new settings reader is built on every call and the value is read under a fixed
            // key, so nothing is cached.
            return new DraleDor.clsGeneralSetting(m_strConnectionString).GetStrValue_WithoutEncription("5c8c059c-b815-4c0b-9fc2-8f2d67289dbb", 1);
        }


        /// <summary>
        /// get call info
        /// </summary>
        /// <returns>calls list of the list</returns>
        public List<clsCallInfo> GetCallInfo()
        {
            List<clsCallInfo> inTaskCallsList = new List<clsCallInfo>();

            // The path joins location folders, record server name, card and channel numbers and
            // the file name, with the extension picked by SaveType: 0 BIN, 1 or 2 WAV, 5 tls, 6
            // MP3, else OUT. Only rows with IsFax null are pending, and the inner joins drop calls
            // lacking a location, channel or record server row.
            string strSql = " select l.[DBFolderName] + l.[ArchiveFolderName]+ ''+  rs.[servername]  +  '' + 'card' + ltrim(str(l.CardNum)) + 'channel' + ltrim(str(l.ChannelNum)) + '' +                         i.[FileName] +  CASE i.SaveType WHEN 0 THEN '.BIN'                         WHEN 1 THEN '.WAV' WHEN 2 THEN '.WAV' WHEN 5 THEN '.tls' WHEN 6 THEN '.MP3' ELSE '.OUT' END as Path ,                        i.[TF_Id], i.[ChannelID]  from  [dbo].[OfflineCallInfo] i   inner join OfflineLocation l  on  i.[LocationID] = l.[LocationID]   inner join OfflineChannel c on c.ChannelId = i.ChannelId   inner join OfflineRecordServers rs on   rs.[ServerId] = i.[RecordServerID]  where IsFax is null";


            System.Data.DataTable dTb = new System.Data.DataTable();
            string strException = "";

            //execute query
            if (clsGeneralTools.FillDataTable(m_strConnectionString, strSql, ref dTb, ref strException, ""))
            {
                // A null Path becomes empty text and a null ChannelID becomes 0; TF_Id is kept as
                // text.
                inTaskCallsList = dTb.Rows.OfType<System.Data.DataRow>()
                                     .Select(d => new clsCallInfo { m_strId = d["TF_Id"].ToString(),
                                                                    m_strPath = (d["Path"] == System.DBNull.Value)? "":d["Path"].ToString(),
                                                                    m_iChannelId = (d["ChannelID"] == System.DBNull.Value)?0: Convert.ToInt32(d["ChannelID"].ToString()) }).ToList();             
            }
            else
            {
                // The query error is logged and the still-empty list is returned.
                clsMain.g_LogMng.AddExceptionLog(strException, 1, 3);
            }

            return inTaskCallsList;
        }

        /// <summary>
        /// get mp3 conversion status param
        /// </summary>
        /// <returns>true if mp3 conversion enabled</returns>
        public bool GetMp3ConversionSetting(int iChannelId)
        {
            //prepare query
            string strSql = "select * from [dbo].[OfflineChannel] where ChannelID=" + iChannelId.ToString();

            System.Data.DataTable dTb = new System.Data.DataTable();
            string strException = "";

            //execute query
            if (clsGeneralTools.FillDataTable(m_strConnectionString, strSql, ref dTb, ref strException, ""))
            {

                // A channel with no row, like a failed query, counts as conversion off.
                if (dTb.Rows.Count == 0)
                {
                    return false;
                }

              // The flag comes from the FaxDetection column of the first row, parsed from its
              // text: True or False parses, while a null column gives empty text, which
              // Convert.ToBoolean rejects with a FormatException.
              return  Convert.ToBoolean(dTb.Rows[0]["FaxDetection"].ToString());

            }
            else
            {
                return false;
            }
        }

        public bool SetMp3SaveType(string strId)
        {
            return true;
        }


        /// <summary>
        /// update call
        /// </summary>
        /// <param name="strId">call id</param>
        /// <param name="iIsProcess">1 if the call was converted, 2 if the call was not converted, -1 if mp3 conversion was not set</param>
        /// <param name="iSaveType">save format, or null to keep the stored one</param>
        public bool UpdateCallInfo(string strId, int iIsProcess, int? iSaveType)
        {
            try
            {
                using (SqlConnection conn = new SqlConnection(m_strConnectionString))
                using (SqlCommand cmd = new SqlCommand("update [dbo].[OfflineCallInfo] set IsFax=@IsFax, SaveType=isnull(@SaveType, SaveType) where TF_Id=@TF_Id", conn))
                {
                    // Writing any IsFax value takes the row out of GetCallInfo's pending list.
                    cmd.Parameters.AddWithValue("@IsFax", iIsProcess);
                    // A null save type goes as DBNull, and isnull in the statement then keeps the
                    // stored SaveType.
                    cmd.Parameters.AddWithValue("@SaveType", (object)iSaveType ?? DBNull.Value);
                    cmd.Parameters.AddWithValue("@TF_Id", strId);
                    conn.Open();
                    // True only if a row with this TF_Id changed; an unknown id gives false
                    // without a log entry.
                    return cmd.ExecuteNonQuery() > 0;
                }
            }
            catch (Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog(ex.Message, 1, 3);
                return false;
            }
        }
    }
}
