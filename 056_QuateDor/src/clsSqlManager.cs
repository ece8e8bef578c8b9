/*
 * Gives each encryptor its own database access. It reads settings by fixed keys through a settings
 * object, checks the license, queries the next batch of call files that still lack an encryption
 * status, and records the result. Table names and row ids spliced into SQL text pass through the
 * two escaping helpers.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;

namespace QuateDor
{
    class clsSqlManager
    {
        public string m_strConnectionString = "";
        DraleDor.clsGeneralSetting m_Setting;

        public clsSqlManager(string strConnectionString)
        {
            m_strConnectionString = strConnectionString;
            m_Setting = new DraleDor.clsGeneralSetting(strConnectionString);
        }

        public bool HasLicence()
        {
            return TFLicenceGeneralTools.clsCheck.CheckEncryption(m_strConnectionString, false);
        }


        public string GetArchiveServerName()
        {
            return m_Setting.GetStrValue_WithoutEncription("5c8c059c-b815-4c0b-9fc2-8f2d67289dbb", 1);
        }

        public string GetArchiveServerUserName()
        {
            return m_Setting.GetStrValue_WithoutEncription("69be0beb-c101-4c00-99f3-cb5067f0bacd", 1);
        }

        public string GetArchiveServerPassword()
        {
            // The password and the encryption key are read through the decrypting variant; the
            // server name and user name are read as plain text.
            return m_Setting.GetStrValue_WithEncription("342c0211-6e0d-49d4-a366-46946009584d", 1);
        }

        public int GetEncryptionActiviation()
        {
            return m_Setting.GetIntValue("449c9009-c3ca-43e9-bca4-ec73a376660f", 1);
        }

        public string GetEncryptionKey()
        {
            return m_Setting.GetStrValue_WithEncription("77fb3248-3a3d-4a4f-8f9d-18bd2f5609b4", 1);

        }


        public List<clsCallInfo> ReadCallInfo(string strTableName)
        {
            // The full path is the folder path plus the file name plus an extension chosen by
            // SaveType, with no separator added. For example, folder 'D:\Rec\', file 'c1' and
            // SaveType 2 give 'D:\Rec\c1.WAV', while SaveType 3 or 4 falls to '.OUT'. There is no
            // ORDER BY, so which 100 rows come back is up to the server. Rows with no matching
            // OfflinePath are dropped by the inner join.
            string strSql = " SELECT Top 100 p.Path +         i.[FileName] +  " +
                            "CASE i.SaveType " +
                            "WHEN 0 THEN '.BIN'  " +
                            "WHEN 1 THEN '.WAV' " +
                            "WHEN 2 THEN '.WAV' " +
                            "WHEN 5 THEN '.tls' " +
                            "WHEN 6 THEN '.MP3' " +
                            "ELSE '.OUT' END as Path , " +
                            "        i.[TF_Id], " +
                            "        i.[IsEncrypt]  FROM  [dbo].[" + EscapeIdentifier(strTableName) + "] i " +
                            "        inner join [dbo].[OfflinePath] p  on  i.[LocationID] = p.[TF_Id] " +
                            "  WHERE  (IsDeleted = 0) and (IsProcessed = 0 or IsProcessed = 1) and (IsEncrypt is null)";


            DataTable dtTbl = new DataTable();
            string strErrMsg = "";
            if (BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, strSql, ref dtTbl, ref strErrMsg))
            {
                // A NULL Path becomes an empty string rather than the text of DBNull.
                return dtTbl.Rows.OfType<DataRow>().Select(d => new clsCallInfo()
                {
                    m_strTF_Id = d["TF_Id"].ToString() ,
                    m_strPath = d["Path"] == System.DBNull.Value  ? "":d["Path"].ToString()  ,
                }).ToList();
            }
            else
            {
                clsMain.m_LogMng.AddExceptionLog(strTableName + ": " + strErrMsg, 1, 3);
                // An empty list on failure means callers handle a read error like an empty table.
                return new List<clsCallInfo>();
            }
        }

        public bool UpdateCallInfo(string strTableName , string strTF_Id ,int iEncryptionStatus)
        {
            string strSql = "";
            // The status goes in as a bare number and the row id as a quoted, escaped literal.
            strSql = "update [dbo].[" + EscapeIdentifier(strTableName) + "] set IsEncrypt = " + iEncryptionStatus.ToString() + " where TF_Id ='" + EscapeLiteral(strTF_Id) + "'";

            string strErrMsg = "";
            if (BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strSql, ref strErrMsg))
            {
                return true;
            }
            else
            {
                clsMain.m_LogMng.AddExceptionLog(strTableName + ": " + strErrMsg, 1, 3);
                return false;
            }
        }

        /// <summary>
        /// Doubles closing brackets so the name stays inside its [ ] quoting: 'a]b' becomes 'a]]b'.
        /// A null name becomes empty.
        /// </summary>
        private static string EscapeIdentifier(string strName)
        {
            return strName == null ? "" : strName.Replace("]", "]]");
        }

        /// <summary>
        /// Doubles single quotes for a string literal: it's becomes it''s. A null value becomes an
        /// empty string.
        /// </summary>
        private static string EscapeLiteral(string strValue)
        {
            return strValue == null ? "" : strValue.Replace("'", "''");
        }

    }
}
