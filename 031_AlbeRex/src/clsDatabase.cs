/*
 * Reads the names of active offline record servers from the database reached through the
 * connection string given at construction, turning each result row into one clsRecordServer.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using BRADATEC;

namespace AlbeRex
{
    class clsDatabase
    {
        private string m_strConnectionString = "";
        #region Public method

        public clsDatabase(string strConnectionString)
        {
            m_strConnectionString = strConnectionString;
        }

        public List<clsRecordServer> ReadAllRecordServer()
        {
            List<clsRecordServer> lstRecordServer = new List<clsRecordServer>();
            String strSql = " select ServerName from [dbo].[OfflineRecordServers] where [IsActive] = 1 ";
            DataTable dbtTable = new DataTable();
            String strMsg = "";
            // If FillDataTable reports failure, the empty list created above is returned and
            // strMsg is not inspected, so callers cannot tell a failed query from no active
            // servers.
            if (clsGeneralTools.FillDataTable(this.m_strConnectionString, strSql, ref dbtTable, ref strMsg, ""))
            {
                // Only the first column (ServerName) of each row is read; a NULL value becomes an
                // empty string through DataRow ToString.
                lstRecordServer = dbtTable.Rows.OfType<DataRow>().Select(d => new clsRecordServer() { m_strRecordServerName = d[0].ToString() }).ToList();
            }

            return lstRecordServer;
        }
        #endregion

    }
}
