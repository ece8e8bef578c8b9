/*
 * Reads recording channels and cards from the offline tables, and stores, reads and deletes
 * per-channel automatic outgoing call settings plus two dial settings. Channel and card lists come
 * from direct SQL queries run through clsGeneralTools.FillDataTable on the stored connection
 * string, and each result row is mapped into the nested clsChannel or clsCard holders. Settings go
 * through a clsGeneralSetting built on the same connection string, with each value kept under a
 * fixed GUID key. The write, delete and read methods for automatic calls share the same nine keys,
 * so changing a key means changing it in all three places.
 */
using BRADATEC;
using DraleDor;
using LanriLio;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Windows.Forms;

namespace CybeLia
{
    #region "定義:clsDatabase"
    /// <summary>內部使用 - (TELSA內部資料庫處理)</summary>
    public class clsDatabase
    {
        #region "變數宣告"
        #region "資料庫物件"
        //連接資料庫
        private clsGeneralSetting m_generalSetting;
        #endregion

        #region "IVR系統的必備物件"
        /// <summary>
        /// Used directly by the SQL queries in ReadChannels, GetChannelName and ReadCards; the
        /// constructor also passes it to m_generalSetting, so both paths read the same database.
        /// </summary>
        private string m_strConnectionString = "";
        #endregion
        #endregion

        #region "資料結構"
        /// <summary>
        /// Holds one OfflineChannel row as strings: TF_Id, ChannelID and Name.
        /// </summary>
        public class clsChannel
        {
            public string m_strTF_Id;
            public string m_strId;
            public string m_strName;
        }
        /// <summary>
        /// Holds one OfflineCard row joined with its record server name; m_iNum and m_hexNum are
        /// both derived from the same CardNum column.
        /// </summary>
        public class clsCard
        {
            public string m_strTF_Id;
            public string m_strId;
            public long m_iNum;
            public string m_hexNum;
            public string m_strRecordServer;
        }
        #endregion

        #region "建構&解構:clsDatabase.new(string)"
        /// <summary>[建構]必要參數</summary>
        public clsDatabase(string strConnectionString)
        {
            m_strConnectionString = strConnectionString;
            m_generalSetting = new clsGeneralSetting(strConnectionString);
        }
        #endregion

        #region "資料庫相關:ReadChannels / GetChannelName"
        /// <summary>讀取錄音通道</summary>
        public List<clsChannel> ReadChannels()
        {
            // This list is returned unchanged when the query fails, so callers get an empty list
            // rather than null and cannot tell a failed read from an empty table.
            List<clsChannel> lstChannels = new List<clsChannel>();

            // Sorting by server, then card, then channel number keeps the channels of one card
            // together in the returned list.
            string strSQL = "select TF_Id, ChannelID, Name from [OfflineChannel] order by RecordServerID, CardID, ChannelNum ";
            DataTable tb = new DataTable();
            string strErrMsg = "";
            if (clsGeneralTools.FillDataTable(m_strConnectionString, strSQL, ref tb, ref strErrMsg))
            {
                lstChannels = (from d in tb.Rows.OfType<DataRow>()
                               select new clsChannel
                               {
                                   m_strTF_Id = d["TF_Id"].ToString(),
                                   m_strId = d["ChannelID"].ToString(),
                                   m_strName = d["Name"].ToString(),
                               }).ToList();
            }

            return lstChannels;
        }

        /// <summary>取得TF Id的Name</summary>
        public string GetChannelName(string strTF_Id)
        {
            // A null id becomes an empty string, and each single quote is doubled so the value
            // stays inside the SQL literal; for example, a'b is sent as 'a''b'.
            string strSQL = "select [Name] from [OfflineChannel] where TF_Id='" + (strTF_Id ?? "").Replace("'", "''") + "'";
            DataTable tb = new DataTable();
            string strErrMsg = "";
            if (clsGeneralTools.FillDataTable(m_strConnectionString, strSQL, ref tb, ref strErrMsg))
            {
                // Only an exact single match returns a name; no rows, several rows, or a failed
                // query all fall through to an empty string.
                if (tb.Rows.Count == 1) { return tb.Rows[0][0].ToString(); }
            }

            return "";
        }
        #endregion

        #region "(語音自動外撥)寫入 Setting"
        /// <summary>寫入 Setting_Auto_sch</summary>
        public bool AddSetting_AutoOutgoing(
            string strChannelTF_Id,
            string strScheduling, int iTimeBetween2Calls, int iTimeBeforeOnhook,
            int iLoop, int iActive,
            string strLastNumber,

            string strPreCallNumbers, string strCallNumbers,
            ucAutoOutgoingCall.eOrderForCallNumber eOrder)
        {
            // The bool operator & evaluates both sides, so every write is still attempted after a
            // failure. If the third write fails, the other eight still run and the method returns
            // false.
            bool fgSuccess = true;
            fgSuccess &= m_generalSetting.IfExistUpdateElseInsertStrValue_WithoutEncription("7c2c6f26-69b4-4c79-9f10-2a709a577aaf", strScheduling, strChannelTF_Id);
            fgSuccess &= m_generalSetting.IfExistUpdateElseInsertIntValue("bcaa029c-4a4d-4d4f-9213-06cb0bcc2882", iTimeBetween2Calls, strChannelTF_Id);
            fgSuccess &= m_generalSetting.IfExistUpdateElseInsertIntValue("92df95c1-4298-40e5-acef-5edc56e96233", iTimeBeforeOnhook, strChannelTF_Id);
            fgSuccess &= m_generalSetting.IfExistUpdateElseInsertIntValue("bc3f1cc9-9fe4-40f8-ab06-8b43371ce8e3", iLoop, strChannelTF_Id);
            fgSuccess &= m_generalSetting.IfExistUpdateElseInsertIntValue("24be2e02-747f-4671-b9cc-330105ccdec6", iActive, strChannelTF_Id);
            fgSuccess &= m_generalSetting.IfExistUpdateElseInsertStrValue_WithoutEncription("08dce40b-e7bf-4cbf-a979-762b4e9ec675", strLastNumber, strChannelTF_Id);
            fgSuccess &= m_generalSetting.IfExistUpdateElseInsertStrValue_WithoutEncription("ab69d276-f18a-45d3-974d-d06660d4f7bc", strPreCallNumbers, strChannelTF_Id);
            fgSuccess &= m_generalSetting.IfExistUpdateElseInsertStrValue_WithoutEncription("1426d358-7faf-470a-8652-6bf143c9ff36", strCallNumbers, strChannelTF_Id);
            // The enum is stored as its integer value, so readers of this key must cast it back to
            // ucAutoOutgoingCall.eOrderForCallNumber.
            fgSuccess &= m_generalSetting.IfExistUpdateElseInsertIntValue("f3180b22-d615-4caa-82b3-0a6a0bd65b38", (int)eOrder, strChannelTF_Id);

            return fgSuccess;
        }
        /// <summary>刪除 Setting_Auto_sch</summary>
        public bool DeleteSetting(string strChannelTF_Id)
        {
            // Uses the same nine keys as AddSetting_AutoOutgoing and the same non-short-circuit &,
            // so every delete is tried and the method returns true only if all of them succeed.
            bool fgSuccess = true;
            fgSuccess &= m_generalSetting.DeleteSetting("7c2c6f26-69b4-4c79-9f10-2a709a577aaf", strChannelTF_Id);
            fgSuccess &= m_generalSetting.DeleteSetting("bcaa029c-4a4d-4d4f-9213-06cb0bcc2882", strChannelTF_Id);
            fgSuccess &= m_generalSetting.DeleteSetting("92df95c1-4298-40e5-acef-5edc56e96233", strChannelTF_Id);
            fgSuccess &= m_generalSetting.DeleteSetting("bc3f1cc9-9fe4-40f8-ab06-8b43371ce8e3", strChannelTF_Id);
            fgSuccess &= m_generalSetting.DeleteSetting("24be2e02-747f-4671-b9cc-330105ccdec6", strChannelTF_Id);
            fgSuccess &= m_generalSetting.DeleteSetting("08dce40b-e7bf-4cbf-a979-762b4e9ec675", strChannelTF_Id);
            fgSuccess &= m_generalSetting.DeleteSetting("ab69d276-f18a-45d3-974d-d06660d4f7bc", strChannelTF_Id);
            fgSuccess &= m_generalSetting.DeleteSetting("1426d358-7faf-470a-8652-6bf143c9ff36", strChannelTF_Id);
            fgSuccess &= m_generalSetting.DeleteSetting("f3180b22-d615-4caa-82b3-0a6a0bd65b38", strChannelTF_Id);

            return fgSuccess;
        }
        #endregion
        #region "(語音自動外撥)讀取 Setting"
        /// <summary>
        /// Each ReadSetting_All method returns whatever GetAllValue yields for one of the keys
        /// written by AddSetting_AutoOutgoing; to rebuild a full channel setup, the caller has to
        /// match rows from the nine collections.
        /// </summary>
        public Collection<clsGeneralSetting.clsRow> ReadSetting_AllSchedulingToCall()
        {
            return m_generalSetting.GetAllValue("7c2c6f26-69b4-4c79-9f10-2a709a577aaf");
        }
        public Collection<clsGeneralSetting.clsRow> ReadSetting_AllTimeBetween2Calls()
        {
            return m_generalSetting.GetAllValue("bcaa029c-4a4d-4d4f-9213-06cb0bcc2882");
        }
        public Collection<clsGeneralSetting.clsRow> ReadSetting_AllTimeBeforeOnHook()
        {
            return m_generalSetting.GetAllValue("92df95c1-4298-40e5-acef-5edc56e96233");
        }
        public Collection<clsGeneralSetting.clsRow> ReadSetting_AllLoop()
        {
            return m_generalSetting.GetAllValue("bc3f1cc9-9fe4-40f8-ab06-8b43371ce8e3");
        }
        public Collection<clsGeneralSetting.clsRow> ReadSetting_AllActive()
        {
            return m_generalSetting.GetAllValue("24be2e02-747f-4671-b9cc-330105ccdec6");
        }
        public Collection<clsGeneralSetting.clsRow> ReadSetting_AllLastNumber()
        {
            return m_generalSetting.GetAllValue("08dce40b-e7bf-4cbf-a979-762b4e9ec675");
        }
        public Collection<clsGeneralSetting.clsRow> ReadSetting_AllPreCallNumbers()
        {
            return m_generalSetting.GetAllValue("ab69d276-f18a-45d3-974d-d06660d4f7bc");
        }
        public Collection<clsGeneralSetting.clsRow> ReadSetting_AllCallNumbers()
        {
            return m_generalSetting.GetAllValue("1426d358-7faf-470a-8652-6bf143c9ff36");
        }
        public Collection<clsGeneralSetting.clsRow> ReadSetting_AllOrderForNumbers()
        {
            return m_generalSetting.GetAllValue("f3180b22-d615-4caa-82b3-0a6a0bd65b38");
        }
        #endregion

        #region "一般掛帳功能相關:ReadCards / ReadSetting_Dial_x / AddSetting_DialInfo"
        public List<clsCard> ReadCards()
        {
            List<clsCard> lstCards = new List<clsCard>();

            // The inner join leaves out any card whose RecordServerID has no matching ServerID in
            // OfflineRecordServers.
            string strSQL = " select c.[TF_Id], c.[CardID], c.[CardNum], rs.[ServerName] "+
                            " from [dbo].[OfflineCard] as c "+
                            " inner join [dbo].[OfflineRecordServers] as rs "+
                            " on c.RecordServerID= rs.ServerID "+
                            " order by c.RecordServerID, c.CardID ";
            DataTable tb = new DataTable();
            string strErrMsg = "";
            if (clsGeneralTools.FillDataTable(m_strConnectionString, strSQL, ref tb, ref strErrMsg))
            {
                lstCards = (from d in tb.Rows.OfType<DataRow>()
                               select new clsCard
                               {
                                   m_strTF_Id = d["TF_Id"].ToString(),
                                   m_strId = d["CardID"].ToString(),
                                   m_iNum = Convert.ToInt64(d["CardNum"].ToString()),
                                   m_hexNum = CGeneral.ConvertToHex(Convert.ToInt64(d["CardNum"].ToString())),
                                   m_strRecordServer = d["ServerName"].ToString()
                               }).ToList();
            }

            return lstCards;
        }
        /// <summary>讀取 Setting_Dial_LineAccessNum</summary>
        public string ReadSetting_Dial_LineAccessNum()
        {
            // Reads the key that AddSetting_DialInfo writes from strLinAccess.
            return m_generalSetting.GetStrValue_WithoutEncription("1cf2abf0-cdba-4057-9bef-c0743075a3cd");
        }
        /// <summary>讀取 Setting_Dial_CardNum</summary>
        public string ReadSetting_Dial_CardNum()
        {
            // Reads the key that AddSetting_DialInfo writes from strCardNum.
            return m_generalSetting.GetStrValue_WithoutEncription("5030f9db-147e-4dc9-8b04-cf9f37fcea4f");
        }
        /// <summary>寫入 Setting_DialInfo</summary>
        public bool AddSetting_DialInfo(
            string strLinAccess, string strCardNum)
        {
            bool fgSuccess = true;
            // Unlike the automatic-call writes, no channel TF_Id is passed here, so these two
            // values are stored under their keys alone.
            fgSuccess &= m_generalSetting.IfExistUpdateElseInsertStrValue_WithoutEncription("5030f9db-147e-4dc9-8b04-cf9f37fcea4f", strCardNum);
            fgSuccess &= m_generalSetting.IfExistUpdateElseInsertStrValue_WithoutEncription("1cf2abf0-cdba-4057-9bef-c0743075a3cd", strLinAccess);

            return fgSuccess;
        }
        #endregion

    }
    #endregion
}
