/*
 * Runs the SyraFen database queries through BRADATEC.clsGeneralTools.FillDataTable, using the
 * connection string given at construction. GetTblRecorderServers merges the database's active
 * recorder servers into the caller's list. It adds each new server once and calls
 * SetActivationState on every server found, which is what starts clsRecorderServer connections.
 * GetChanneName maps a server, card number and channel number to a channel name through two
 * lookups, returning an empty string when any step fails.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data; 
using System.Data.SqlClient;

 
using BRADATEC;
using MSILog;

namespace SyraFen
{
    public class clsSQLMng
    {
        string m_strConnectionString;

        public clsSQLMng(string strConnectionString)
        {
            this.m_strConnectionString = strConnectionString;
        }


        #region RecorderServers

        /// <summary>
        /// Matches list entries by TF_Id, ignoring case, so each server keeps its connection across
        /// polls; entries no longer returned stay in the list unchanged. Returns false only when an
        /// exception escapes the outer block.
        /// </summary>
        public bool GetTblRecorderServers(ref List<clsRecorderServer> listRecorderServer)
        {
            try
            {
                DataTable dt = new DataTable();
                // Selects servers of iType 1 that have at least one active path; group by reduces
                // a server with several paths to one row.
                string strSQL = " SELECT " +
                                    "rs.TF_Id " +
                                " FROM " +
                                    "[dbo].[OfflineRecordServers] as rs " +
                                " inner join " +
                                    "[dbo].[OfflineRecordServerPath] as rsPath " +
                                " on " +
                                    "rs.TF_Id=rsPath.RecorderServerPointer " +
                                " where " +
                                    "rs.iType=1" +
                                    " and " +
                                    "rsPath.IsActive=" + 1 +
                                " group by " +
                                    "rs.TF_Id ";

                string strErr = "";
                BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, strSQL, ref dt, ref strErr, "");


                try
                {

                    for (int i = 0; i < dt.Rows.Count; i++)
                    {

                        clsRecorderServer reocderServerTemp = listRecorderServer.FirstOrDefault(d => d.m_strTF_Id.ToLower() == dt.Rows[i][0].ToString().ToLower());
                        // A new server's details come from a second query; doubling single quotes
                        // keeps the TF_Id inside the string literal.
                        if (reocderServerTemp == null)
                        {
                            reocderServerTemp = new clsRecorderServer();


                            #region ServerInfo

                            DataTable dtServerNameTemp = new DataTable();
                            string strSQLTemp = "select ServerID, TF_Id, ServerName, ServerIP  from [dbo].[OfflineRecordServers] where TF_Id ='" + dt.Rows[i][0].ToString().Replace("'", "''") + "'";
                            BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, strSQLTemp, ref dtServerNameTemp, ref strErr, "");


                            // With zero or several matching rows the object is not added.
                            // SetActivationState below then sees Existed and does nothing, and the
                            // next poll tries again.
                            if (dtServerNameTemp.Rows.Count == 1)
                            {
                                // Carriage returns and line feeds are stripped from every column
                                // before use.
                                reocderServerTemp.m_iServerID = Convert.ToInt32(dtServerNameTemp.Rows[0]["ServerID"].ToString().Replace("\r", "").Replace("\n", ""));
                                reocderServerTemp.m_strTF_Id = dtServerNameTemp.Rows[0]["TF_Id"].ToString().Replace("\r", "").Replace("\n", "");
                                reocderServerTemp.m_strServerName = dtServerNameTemp.Rows[0]["ServerName"].ToString().Replace("\r", "").Replace("\n", "");
                                reocderServerTemp.m_strServerIP = dtServerNameTemp.Rows[0]["ServerIP"].ToString().Replace("\r", "").Replace("\n", "");
                                // Marks new servers active so the SetActivationState call below
                                // opens their connection.
                                reocderServerTemp.m_iIsActive = clsRecorderServer.enumActivation.Existed_HasRecord;
                                listRecorderServer.Add(reocderServerTemp);
                                
                            }

                            #endregion ServerInfo
                        }
                        // Also runs for servers already in the list; their state is unchanged, so
                        // they are not reconnected.
                        reocderServerTemp.SetActivationState();
                    }

                    clsMain.m_LogMng.AddSuccessfullyLog("Get tblRecorderServer", 2, 3);
                }
                catch (Exception ex)
                {
                    clsMain.m_LogMng.AddExceptionLog(ex.Message, 1, 3);
                }



                return true;
            }
            catch (Exception ex)
            {
                clsMain.m_LogMng.AddExceptionLog(ex.Message, 2, 3);
                return false;
            }

        }




        #endregion



        #region channelName

        public string GetChanneName(int iServerId, string strCardNum, string strChannelNum)
        {
            // Both values are placed directly into the SQL text, so only strings of digits with an
            // optional leading minus are accepted.
            if (!IsNumber(strCardNum) || !IsNumber(strChannelNum))
            {
                return "";
            }

            DataTable dt1 = new DataTable();
            string strErr = "";
            string strSQL = "select CardID from OfflineCard where RecordServerID=" + iServerId + " and CardNum=" + strCardNum;
            // Finds the card id first, then the channel name for that card, using the first row of
            // each result.
            if (BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, strSQL, ref dt1, ref strErr, ""))
            {
                try
                {
                    if (dt1.Rows.Count != 0)
                    {
                        string strCardId = dt1.Rows[0]["CardID"].ToString();
                        DataTable dt2 = new DataTable();
                        strSQL = "select Name from OfflineChannel where RecordServerID=" + iServerId + " and CardID=" + strCardId + " and ChannelNum=" + strChannelNum;
                        if (BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, strSQL, ref dt2, ref strErr, ""))
                        {
                            if (dt2.Rows.Count != 0)
                            {
                                return dt2.Rows[0]["Name"].ToString();
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    clsMain.m_LogMng.AddExceptionLog(ex.Message, 1, 3);
                }
            }

            return "";
        }

        /// <summary>
        /// Accepts an optional leading minus followed by one or more ASCII digits: "12" and "-3"
        /// pass, while "-", "", "1.5" and " 1" fail. There is no range check, so very long digit
        /// strings also pass.
        /// </summary>
        private static bool IsNumber(string strValue)
        {
            if (string.IsNullOrEmpty(strValue))
                return false;

            int iStart = strValue[0] == '-' ? 1 : 0;
            if (iStart == strValue.Length)
                return false;

            for (int i = iStart; i < strValue.Length; i++)
            {
                if (strValue[i] < '0' || strValue[i] > '9')
                    return false;
            }

            return true;
        }

        #endregion



    }
}
