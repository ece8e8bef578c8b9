/*
 * Stores and reads rows of a statistics table, each keyed by TF_Id and holding an object name, a
 * text value, two long date stamps and a description. Plain methods run one statement through
 * clsGeneralTools. The Get_Remote, Add_Remote and Update_Remote methods go through the Main part's
 * _Remote helpers and make up to five attempts. Rows come back as clsRow objects via
 * GetStringDataRowCell, which turns DBNull into "", so the two date columns must hold numbers or
 * the Convert.ToInt64 call throws. Most of the local methods keep their log message to themselves
 * and return only a flag or a count.
 */
using BRADATEC;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;

namespace TFLicenceGeneralTools
{
    public partial class clsSql
    {
        public class clsStatisticalData
        {
            public const string m_cCustomerObjectUpdateFiles = "UpdateFiles";
            public const string m_cCustomerObjectOfflineCallInfoRecordNumber = "OfflineCallInfoRecordNumber";
            public const string m_cCustomerObjectCallCenterMessageRecordNumber = "CallCenterMessageRecordNumber";
            public const string m_cCustomerObjectLoginNumber = "LoginNumber";

            public const string m_cTableName = "TF_StatisticalData ";

            /// <summary>
            /// One statistics row; the two long fields carry the date stamps as plain numbers, and
            /// the string fields use "" where the column was NULL.
            /// </summary>
            public class clsRow
            {
                public string m_strTF_Id;
                public string m_strMachineCodePointer;
                public string m_strObjectName;
                public string m_strValue;
                public long m_iLocalModifiedDate;
                public long m_iRemoteUpdateDate;
                public string m_strDescription;
            }
            /// <summary>
            /// Unlike the licence class, these are static fields rather than constants, so
            /// reassigning one at run time changes every query built after that.
            /// </summary>
            public class clsTblColumn
            {
                public static string m_cId = "TF_Id";
                public static string m_cMachineCodePointer = "MachineCodePointer";
                public static string m_cObjectName = "ObjectName";
                public static string m_cValue = "Value";
                public static string m_cLocalModifiedDate = "LocalModifiedDate";
                public static string m_cRemoteUpdateDate = "RemoteUpdateDate";
                public static string m_cDescription = "Description";
            }


            /// <summary>
            /// Gives "" for DBNull and the cell's text otherwise; it throws if the column name is
            /// not in the row.
            /// </summary>
            private static string GetStringDataRowCell(DataRow dr, string strColumnName)
            {
                return (dr[strColumnName] == DBNull.Value ? "" : dr[strColumnName].ToString());
            }
            /// <summary>
            /// Loads all rows with the given ObjectName into list. list is replaced only when the
            /// fill succeeds; on failure it is left as passed in and false is returned.
            /// </summary>
            public static bool GetRow(string strConnectionString, string strObjectName, ref List<clsRow> list)
            {
                string strQuery = "select * from [dbo].[" + clsStatisticalData.m_cTableName + "] where " + clsStatisticalData.clsTblColumn.m_cObjectName + "='" + EscapeSql(strObjectName) + "'";
                string strLog = "";
                DataTable dtTable = new DataTable();
                if (clsGeneralTools.FillDataTable(strConnectionString, strQuery, ref dtTable, ref strLog))
                {
                    // A NULL or non-numeric date column becomes "" or other text that
                    // Convert.ToInt64 rejects, and that exception is not caught here, so it
                    // reaches the caller.
                    list = dtTable.AsEnumerable().Select(rw => new clsRow()
                    {
                        m_strTF_Id = GetStringDataRowCell(rw, clsSql.clsStatisticalData.clsTblColumn.m_cId), 
                        m_strMachineCodePointer = GetStringDataRowCell(rw, clsSql.clsStatisticalData.clsTblColumn.m_cMachineCodePointer), 
                        m_strObjectName = GetStringDataRowCell(rw, clsSql.clsStatisticalData.clsTblColumn.m_cObjectName), 
                        m_strValue = GetStringDataRowCell(rw, clsSql.clsStatisticalData.clsTblColumn.m_cValue),
                        m_iLocalModifiedDate = Convert.ToInt64(GetStringDataRowCell(rw, clsSql.clsStatisticalData.clsTblColumn.m_cLocalModifiedDate)), 
                        m_iRemoteUpdateDate = Convert.ToInt64(GetStringDataRowCell(rw, clsSql.clsStatisticalData.clsTblColumn.m_cRemoteUpdateDate)), 
                        m_strDescription = GetStringDataRowCell(rw, clsSql.clsStatisticalData.clsTblColumn.m_cDescription)
                    }).ToList();
                    return true;
                }
                return false;
            }
            /// <summary>
            /// Same mapping as GetRow but without a filter, so every row in the table is loaded;
            /// list is replaced only on a successful fill.
            /// </summary>
            public static bool GetAllRows(string strConnectionString, ref List<clsRow> list)
            {
                string strQuery = "select * from [dbo].[" + clsStatisticalData.m_cTableName + "] ";
                string strLog = "";
                DataTable dtTable = new DataTable();
                if (clsGeneralTools.FillDataTable(strConnectionString, strQuery, ref dtTable, ref strLog))
                {
                    list = dtTable.AsEnumerable().Select(rw => new clsRow()
                    {
                        m_strTF_Id = GetStringDataRowCell(rw, clsSql.clsStatisticalData.clsTblColumn.m_cId),
                        m_strMachineCodePointer = GetStringDataRowCell(rw, clsSql.clsStatisticalData.clsTblColumn.m_cMachineCodePointer),
                        m_strObjectName = GetStringDataRowCell(rw, clsSql.clsStatisticalData.clsTblColumn.m_cObjectName),
                        m_strValue = GetStringDataRowCell(rw, clsSql.clsStatisticalData.clsTblColumn.m_cValue),
                        m_iLocalModifiedDate = Convert.ToInt64(GetStringDataRowCell(rw, clsSql.clsStatisticalData.clsTblColumn.m_cLocalModifiedDate)),
                        m_iRemoteUpdateDate = Convert.ToInt64(GetStringDataRowCell(rw, clsSql.clsStatisticalData.clsTblColumn.m_cRemoteUpdateDate)),
                        m_strDescription = GetStringDataRowCell(rw, clsSql.clsStatisticalData.clsTblColumn.m_cDescription)
                    }).ToList();
                    return true;
                }
                return false;
            }

            /// <summary>
            /// Sets Value and LocalModifiedDate on the row or rows of this object name that have
            /// the smallest LocalModifiedDate. For example, with dates 100, 200 and 100 for one
            /// object, both rows dated 100 are changed. The subquery names the table as a literal
            /// without [dbo], and nothing is updated when the object has no rows.
            /// </summary>
            public static bool UpdateTable_LocalDateAndValue_Min(string strConnectionString, string strObjectName, string strValue, long iLocalModifiedDate)
            {
                string strLog = "";
                string strQuery = " update [dbo].[" + clsStatisticalData.m_cTableName + "] set " + clsStatisticalData.clsTblColumn.m_cValue + "='" + EscapeSql(strValue) + "', " +
                                  string.Format("                                   {0} = {1}  ", clsTblColumn.m_cLocalModifiedDate, iLocalModifiedDate)+
                                  " where  " + clsStatisticalData.clsTblColumn.m_cObjectName + "='" + EscapeSql(strObjectName) + "' " +
                                  "and " + clsStatisticalData.clsTblColumn.m_cLocalModifiedDate + "=(select min(" + clsStatisticalData.clsTblColumn.m_cLocalModifiedDate + ") " +
                                  "from TF_StatisticalData " +
                                  " where " + clsStatisticalData.clsTblColumn.m_cObjectName + "='" + EscapeSql(strObjectName) + "')";
                return clsGeneralTools.ExecuteCommand(strConnectionString, strQuery, ref strLog);
            }

            /// <summary>
            /// Sets Value and LocalModifiedDate on the single row picked by TF_Id; RemoteUpdateDate
            /// is left alone.
            /// </summary>
            public static bool UpdateTable_LocalDateAndValue_Specific(string strConnectionString, string strTF_Id, string strValue, long iLocalModifiedDate)
            {
                string strLog = "";
                string strQuery = " update [dbo].[" + clsStatisticalData.m_cTableName + "] set " + clsStatisticalData.clsTblColumn.m_cValue + "='" + EscapeSql(strValue) + "', " +
                                  string.Format("                                   {0} = {1}  ", clsTblColumn.m_cLocalModifiedDate, iLocalModifiedDate) +
                                  " where  " + clsStatisticalData.clsTblColumn.m_cId + "='" + EscapeSql(strTF_Id) + "'";
                return clsGeneralTools.ExecuteCommand(strConnectionString, strQuery, ref strLog);
            }

            /// <summary>
            /// Sets Value and RemoteUpdateDate by TF_Id; LocalModifiedDate is left alone, the
            /// reverse of the method above.
            /// </summary>
            public static bool UpdateTable_RemoteDateAndValue_Specific(string strConnectionString, string strTfId, string strValue, long iRemoteUpdateDate)
            {
                string strLog = "";
                string strQuery = " update [dbo].[" + clsStatisticalData.m_cTableName + "] set " + clsStatisticalData.clsTblColumn.m_cValue + "='" + EscapeSql(strValue) + "', " +
                                  string.Format("                                   {0} = {1} ", clsTblColumn.m_cRemoteUpdateDate, iRemoteUpdateDate) + 
                                  " where  " + clsStatisticalData.clsTblColumn.m_cId + "='" + EscapeSql(strTfId) + "'";
                return clsGeneralTools.ExecuteCommand(strConnectionString, strQuery, ref strLog);
            }

            /// <summary>
            /// Inserts r as a new row with the TF_Id the caller supplies. r.m_strMachineCodePointer
            /// must not be null, because .Length is read on it.
            /// </summary>
            public static bool AddToTable(string strConnectionString, clsRow r)
            {
                string strLog = "";
                string strQuery = "";
                // An empty pointer leaves the MachineCodePointer column out of the insert, so the
                // database decides its value; otherwise it is sent as a quoted string.
                if (r.m_strMachineCodePointer.Length == 0)
                {
                    strQuery = " insert into [dbo].[" + clsStatisticalData.m_cTableName + "] " +
                                     " (" + clsStatisticalData.clsTblColumn.m_cId + ", " + clsStatisticalData.clsTblColumn.m_cObjectName + ", " + clsStatisticalData.clsTblColumn.m_cValue + ", " +
                                     clsStatisticalData.clsTblColumn.m_cLocalModifiedDate + ", " + clsStatisticalData.clsTblColumn.m_cRemoteUpdateDate + ", " +
                                     clsStatisticalData.clsTblColumn.m_cDescription + ") " +
                                    " values " + string.Format(" ('{0}', '{1}', '{2}', {3}, {4}, '{5}') ",
                                    EscapeSql(r.m_strTF_Id), EscapeSql(r.m_strObjectName), EscapeSql(r.m_strValue), r.m_iLocalModifiedDate, r.m_iRemoteUpdateDate, EscapeSql(r.m_strDescription));
                }
                else
                {
                    strQuery = " insert into [dbo].[" + clsStatisticalData.m_cTableName + "] " +
                                     " (" + clsStatisticalData.clsTblColumn.m_cId + ", " + clsStatisticalData.clsTblColumn.m_cMachineCodePointer + ", " + 
                                     clsStatisticalData.clsTblColumn.m_cObjectName + ", " + clsStatisticalData.clsTblColumn.m_cValue + ", " +
                                     clsStatisticalData.clsTblColumn.m_cLocalModifiedDate + ", " + clsStatisticalData.clsTblColumn.m_cRemoteUpdateDate + ", " +
                                     clsStatisticalData.clsTblColumn.m_cDescription + ") " +
                                    " values " + string.Format(" ('{0}', '{1}', '{2}', '{3}', {4}, {5}, '{6}') ",
                                    EscapeSql(r.m_strTF_Id), EscapeSql(r.m_strMachineCodePointer), EscapeSql(r.m_strObjectName), EscapeSql(r.m_strValue), r.m_iLocalModifiedDate, r.m_iRemoteUpdateDate, EscapeSql(r.m_strDescription));
                }
                return clsGeneralTools.ExecuteCommand(strConnectionString, strQuery, ref strLog);
            }

            /// <summary>
            /// Counts the rows that have this object name.
            /// </summary>
            public static int GetCountOfEachObject(string strConnectionString, string strOjectName)
            {
                string strQuery = "select count(*) from [dbo].[" + clsStatisticalData.m_cTableName + "] where " + clsStatisticalData.clsTblColumn.m_cObjectName + "='" + EscapeSql(strOjectName) + "'";
                string strLog = "";
                DataTable dt = new DataTable();
                // Repeats the query every 2 seconds until FillDataTable succeeds, so the call
                // blocks for as long as the database keeps failing.
                while (!clsGeneralTools.FillDataTable(strConnectionString, strQuery, ref dt, ref strLog))
                {
                    System.Threading.Thread.Sleep(2 * 1000);
                }
                // count(*) gives one row and one cell, which is read directly.
                return Convert.ToInt32(dt.Rows[0][0]);
            }
            /// <summary>
            /// Loads the remote rows for one machine code and object name. It returns true and
            /// replaces list only when the query succeeds and returns at least one row.
            /// </summary>
            public static bool Get_Remote(string strConnectionString,string strMachineCodePointer, string strObjectName, ref List<clsRow> list, ref string strLog)
            {
                DataTable dt = new DataTable();
                int iRes = 0;
                string strQuery = "select * from [dbo].[" + clsStatisticalData.m_cTableName + "] where "+ 
                                  clsStatisticalData.clsTblColumn.m_cMachineCodePointer + "='" + EscapeSql(strMachineCodePointer) + "' and " +
                                  clsStatisticalData.clsTblColumn.m_cObjectName + "='" + EscapeSql(strObjectName) + "'";
                // Up to five attempts with no delay, keeping the last result; only a result above
                // -1 counts as success.
                for (int iC = 0; iC < 5; iC++)
                {
                    iRes = ExecuteQuery_Remote(strConnectionString, strQuery, ref dt, ref strLog);
                    if (iRes > -1) break;
                }
                try
                {
                    if (iRes > -1)
                    {
                        if (dt.Rows.Count > 0)
                        {
                            list = dt.AsEnumerable().Select(rw => new clsRow()
                            {
                                m_strTF_Id = GetStringDataRowCell(rw, clsSql.clsStatisticalData.clsTblColumn.m_cId),
                                m_strMachineCodePointer = GetStringDataRowCell(rw, clsSql.clsStatisticalData.clsTblColumn.m_cMachineCodePointer),
                                m_strObjectName = GetStringDataRowCell(rw, clsSql.clsStatisticalData.clsTblColumn.m_cObjectName),
                                m_strValue = GetStringDataRowCell(rw, clsSql.clsStatisticalData.clsTblColumn.m_cValue),
                                m_iLocalModifiedDate = Convert.ToInt64(GetStringDataRowCell(rw, clsSql.clsStatisticalData.clsTblColumn.m_cLocalModifiedDate)),
                                m_iRemoteUpdateDate = Convert.ToInt64(GetStringDataRowCell(rw, clsSql.clsStatisticalData.clsTblColumn.m_cRemoteUpdateDate)),
                                m_strDescription = GetStringDataRowCell(rw, clsSql.clsStatisticalData.clsTblColumn.m_cDescription)
                            }).ToList();
                            return true;
                        }
                    }
                }
                catch { }
                // No rows, a failed query or any exception while mapping, for example a
                // non-numeric date, all end here with list unchanged.
                return false;
            }

            /// <summary>
            /// Looks up one remote row by TF_Id and reports through its return value whether the
            /// lookup succeeded and found a row; any exception while reading the row is swallowed
            /// and gives false.
            /// </summary>
            public static bool Get_Remote(string strConnectionString, string strTF_Id, ref string strLog)
            {
                DataTable dt = new DataTable();
                int iRes = 0;
                string strQuery = "select * from [dbo].[" + clsStatisticalData.m_cTableName + "] where " + clsStatisticalData.clsTblColumn.m_cId + "='" + EscapeSql(strTF_Id) + "'";
                for (int iC = 0; iC < 5; iC++)
                {
                    iRes = ExecuteQuery_Remote(strConnectionString, strQuery, ref dt, ref strLog);
                    if (iRes > -1) break;
                }
                try
                {
                    if (iRes > -1)
                    {
                        if (dt.Rows.Count > 0)
                        {
                            clsRow r = new clsRow()
                            {
                                m_strTF_Id = GetStringDataRowCell(dt.Rows[iRes], clsSql.clsStatisticalData.clsTblColumn.m_cId),
                                m_strMachineCodePointer = GetStringDataRowCell(dt.Rows[iRes], clsSql.clsStatisticalData.clsTblColumn.m_cMachineCodePointer),
                                m_strObjectName = GetStringDataRowCell(dt.Rows[iRes], clsSql.clsStatisticalData.clsTblColumn.m_cObjectName),
                                m_strValue = GetStringDataRowCell(dt.Rows[iRes], clsSql.clsStatisticalData.clsTblColumn.m_cValue),
                                m_iLocalModifiedDate = Convert.ToInt64(GetStringDataRowCell(dt.Rows[iRes], clsSql.clsStatisticalData.clsTblColumn.m_cLocalModifiedDate)),
                                m_iRemoteUpdateDate = Convert.ToInt64(GetStringDataRowCell(dt.Rows[iRes], clsSql.clsStatisticalData.clsTblColumn.m_cRemoteUpdateDate)),
                                m_strDescription = GetStringDataRowCell(dt.Rows[iRes], clsSql.clsStatisticalData.clsTblColumn.m_cDescription)
                            };
                            return true;
                        }
                    }
                }
                catch { }
                return false;
            }
            /// <summary>
            /// Inserts r remotely with every column, including MachineCodePointer even when it is
            /// empty, which differs from AddToTable; the two dates are written as bare numbers.
            /// </summary>
            public static bool Add_Remote(string strConnectionString, clsRow r, ref string strLog)
            {
                string strColumns = clsStatisticalData.clsTblColumn.m_cId + ", " + clsStatisticalData.clsTblColumn.m_cMachineCodePointer + ", " + 
                    clsStatisticalData.clsTblColumn.m_cObjectName + ", " + clsStatisticalData.clsTblColumn.m_cValue + ", " +
                    clsStatisticalData.clsTblColumn.m_cLocalModifiedDate + ", " + clsStatisticalData.clsTblColumn.m_cRemoteUpdateDate + ", " +
                    clsStatisticalData.clsTblColumn.m_cDescription ;
                string strList = "'" + EscapeSql(r.m_strTF_Id) + "', '" + EscapeSql(r.m_strMachineCodePointer) + "', '" + EscapeSql(r.m_strObjectName) + "', '" + EscapeSql(r.m_strValue) + "', " +
                                 string.Format(" {0}, ", r.m_iLocalModifiedDate) + string.Format(" {0}, ", r.m_iRemoteUpdateDate) +
                                 "'" + EscapeSql(r.m_strDescription) + "'";
                string strQuery = "insert into [dbo].[" + clsStatisticalData.m_cTableName + "] (" + strColumns + ") values (" + strList + ")";
                int iRes = 0;
                for (int iC = 0; iC < 5; iC++)
                {
                    iRes = ExecuteNonQuery_Remote(strConnectionString, strQuery, ref strLog);
                    if (iRes > -1) break;
                }
                return iRes > -1;
            }
            /// <summary>
            /// Overwrites MachineCodePointer, both dates and Value on the remote row that has r's
            /// TF_Id; ObjectName and Description are not changed.
            /// </summary>
            public static bool Update_Remote(string strConnectionString, clsRow r, ref string strLog)
            {         
                string strQuery = " update [dbo].[" + clsStatisticalData.m_cTableName + "] set  " +
                                  clsStatisticalData.clsTblColumn.m_cMachineCodePointer + "='" + EscapeSql(r.m_strMachineCodePointer)  + "', " + 
                                  string.Format(" {0}={1}, ", clsStatisticalData.clsTblColumn.m_cLocalModifiedDate, r.m_iLocalModifiedDate) +
                                  string.Format(" {0}={1}, ", clsStatisticalData.clsTblColumn.m_cRemoteUpdateDate, r.m_iRemoteUpdateDate) + " " + 
                                  clsStatisticalData.clsTblColumn.m_cValue + "='" + EscapeSql(r.m_strValue) + "' " +
                                  " where " + clsStatisticalData.clsTblColumn.m_cId + "='" + EscapeSql(r.m_strTF_Id) + "' ";
                int iRes = 0;
                for (int iC = 0; iC < 5; iC++)
                {
                    iRes = ExecuteNonQuery_Remote(strConnectionString, strQuery, ref strLog);
                    if (iRes > -1) break;
                }
                return iRes > -1;
            }
        }
    }
}
