/*
 * Keeps a table-backed cache, TF_TFCache, of result lists keyed by input pointer, relation pointer
 * and command. GetTF_TFCache reads the rows for a key; on a miss it writes a marker row that
 * carries a fixed result pointer and reports eNotExist, so later lookups of that key report
 * eUnderProcess. The cycle closes when SetTF_TFCache is called with the computed list. It deletes
 * every row for the input pointer, the marker included, and inserts one row per result, or a
 * single row with a NULL result pointer for an empty result. All SQL is built as text and run
 * through the BRADATEC helpers on m_strConnectionString.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using BRADATEC;

namespace DraleDor
{
    public class clsTFCache : clsServerSMO
    {
        #region "Enum"
        /// <summary>
        /// Lookup outcome reported by GetTF_TFCache; eNO is an alias with the same value as
        /// eNotExist.
        /// </summary>
        public enum enumCommandInCache
        {
            eExist,
            eNotExist,
            eUnderProcess,
            eNO = eNotExist
        }
        #endregion 
        #region "Struct"        
        /// <summary>
        /// Column names of TF_TFCache, used both when building SQL and when reading DataRow values.
        /// </summary>
        public struct structColumnName
        {
            public const string cId = "TF_Id";  
            public const string cCommand = "Command";  
            public const string cInputPointer = "InputPointer";
            public const string cInputRelationPointer = "InputRelationPointer";
            public const string cResultPointer = "ResultPointer";
            public const string cTFData = "TFData";
            public const string cTFOrder = "TFOrder";  
        }
        /// <summary>
        /// One TF_TFCache row in memory. Every string defaults to "" and the order to 0, and the
        /// insert builder turns empty relation and result pointers into NULL.
        /// </summary>
        public class clsRow
        {
            public string m_strID;  
            public string m_strCommand;  
            public string m_strInputPointer;
            public string m_strInputRelationPointer;
            public string m_strResultPointer;
            public string m_strTFData;
            public int m_iTFOrder;

            public clsRow()
            {
                m_strID = "";
                m_strCommand = "";
                m_strInputPointer = "";
                m_strInputRelationPointer = "";
                m_strResultPointer = "";
                m_strTFData = "";
                m_iTFOrder = 0;
            }
            public clsRow(string strID,string strCommand, string strInputPointer, string strInputRelationPointer,string strResultPointer, string strTFData, int iTFOrder)
            {
                m_strID = strID;
                m_strCommand = strCommand;
                m_strInputPointer = strInputPointer;
                m_strInputRelationPointer = strInputRelationPointer;
                m_strResultPointer = strResultPointer;
                m_strTFData = strTFData;
                m_iTFOrder = iTFOrder;
            }
            /// <summary>
            /// TF_Id, Command and InputPointer are read with plain ToString, which yields "" for
            /// DBNull. The other columns map DBNull to "" or 0, and TFOrder is parsed from its
            /// text, so a non-integer value throws FormatException.
            /// </summary>
            public clsRow(DataRow r)
            {
                m_strID = r[structColumnName.cId].ToString();
                m_strCommand = r[structColumnName.cCommand].ToString();
                m_strInputPointer = r[structColumnName.cInputPointer].ToString();
                m_strInputRelationPointer = r[structColumnName.cInputRelationPointer] is DBNull ? "" : r[structColumnName.cInputRelationPointer].ToString();
                m_strResultPointer = r[structColumnName.cResultPointer] is DBNull ? "" : r[structColumnName.cResultPointer].ToString();
                m_strTFData = r[structColumnName.cTFData] is DBNull ? "" : r[structColumnName.cTFData].ToString();
                m_iTFOrder = r[structColumnName.cTFOrder] is DBNull ? 0 : Convert.ToInt32(r[structColumnName.cTFOrder].ToString());
            }
            public void Fill(string strID, string strCommand, string strInputPointer, string strInputRelationPointer, string strResultPointer, string strTFdata, int iTFOrder)
            {
                m_strID = strID;
                m_strCommand = strCommand;
                m_strInputPointer = strInputPointer;
                m_strInputRelationPointer = strInputRelationPointer;
                m_strResultPointer = strResultPointer;
                m_strTFData = strTFdata;
                m_iTFOrder = iTFOrder;
            }
        }
        #endregion                
        #region "general Methods"        
        public const string c_TableName = "TF_TFCache";

        public clsTFCache(string strConnectionString) : base(strConnectionString) 
        {
        }

        /// <summary>
        /// Wraps a value as a T-SQL string literal, doubling single quotes and treating null as
        /// empty: O'Brien becomes 'O''Brien' and null becomes ''.
        /// </summary>
        private static string ToSqlString(string strValue)
        {
            return "'" + (strValue ?? "").Replace("'", "''") + "'";
        }

        /// <summary>
        /// Loads the row whose TF_Id equals strID. Zero matches, several matches or any exception
        /// all give a blank row with m_strID equal to "", and an exception's message is also
        /// appended to strLog.
        /// </summary>
        public clsTFCache.clsRow GetRow(string strID, ref string strLog)
        {
            clsTFCache.clsRow blankRow;
            try
            {
                DataSet ds = new DataSet();
                string strSelect = clsGenerateScript.GenerateSelectCommand(c_TableName, "*", structColumnName.cId+"=" + ToSqlString(strID));
                BRADATEC.clsGeneralTools.FillDataSet(m_strConnectionString, strSelect, ref ds, ref strLog, "");
                if (ds.Tables[0].Rows.Count == 1)
                    return new clsTFCache.clsRow(ds.Tables[0].Rows[0]);
                else
                    return new clsTFCache.clsRow();
            }
            catch (Exception ex)
            {
                strLog = strLog + "exception in GetRow : " + ex.Message;
                blankRow = new clsTFCache.clsRow();
            }
            return blankRow;
        }

        public List<clsSharedColumnTelsaFrameWork_CacheRow> GetTF_TFCache(string strId,string strRelationPointer, string strCommand,ref clsTFCache.enumCommandInCache eStatus)
        {
            List<clsSharedColumnTelsaFrameWork_CacheRow> list = new List<clsSharedColumnTelsaFrameWork_CacheRow>();
            try
            {
                DataTable dt = new DataTable();
                string strLog = "";
                // ResultPointer, TFData and TFOrder are aliased to TelsaFrameWork column names, so
                // the rows map onto clsSharedColumnTelsaFrameWork_CacheRow the same way
                // QueryToListInTelsaFrameWork rows do. An empty relation pointer matches IS NULL,
                // which pairs with the insert builder storing an empty relation pointer as NULL.
                // Rows come back sorted by TFOrder.
                string strSelectCommand = " select " + structColumnName.cResultPointer + " As " + clsTelsaFramWork.structColumnName.cId +
                                          ", " + structColumnName.cTFData + " As " + clsTelsaFramWork.structColumnName.cData +
                                          ", " + structColumnName.cTFOrder + " As " + clsTelsaFramWork.structColumnName.cOrder_InSqlScript +
                                          " from " + c_TableName + " where " + structColumnName.cInputPointer + "=" + ToSqlString(strId) + " and " +
                                          " " + structColumnName.cInputRelationPointer + (strRelationPointer.Length == 0 ? " is NULL " : "=" + ToSqlString(strRelationPointer)) + " and " +
                                          " " + structColumnName.cCommand + "='" + strCommand.Replace("'", "''") + "' order by " + structColumnName.cTFOrder;
                BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, strSelectCommand, ref dt, ref strLog, "");
                // There are three outcomes. No rows is a miss. A first row whose aliased TF_Id
                // equals the marker GUID written by SetUnderProcessStatus gives eUnderProcess.
                // Anything else is a stored result.
                if (dt.Rows.Count == 0)
                {
                    // A miss records the marker at once, so the next lookup for this key finds it
                    // and returns eUnderProcess instead of another miss.
                    eStatus = enumCommandInCache.eNotExist;
                    SetUnderProcessStatus(strId, strRelationPointer, strCommand, true);
                }
                else if (dt.Rows[0][structColumnName.cId].ToString().ToLower() == "0810d76a-b653-4da7-b525-95daeebb8955".ToLower())
                    eStatus = enumCommandInCache.eUnderProcess;                   
                else
                {
                    eStatus = enumCommandInCache.eExist;
                    // A single row with a NULL ResultPointer is how SetTF_TFCache stores an empty
                    // result, so eExist is returned with an empty list.
                    if (dt.Rows.Count == 1 && dt.Rows[0][structColumnName.cId] == DBNull.Value)
                    { }
                    else
                    {
                        // Each row becomes a cache row. Order is read by its unbracketed name,
                        // which is how the [Order] alias appears in the DataTable, and a NULL
                        // TFData becomes "".
                        list =
                            dt.Rows.OfType<DataRow>()
                            .Select(d => new clsSharedColumnTelsaFrameWork_CacheRow
                            {
                                m_strId = d[structColumnName.cId].ToString(),
                                m_strData = d[clsTelsaFramWork.structColumnName.cData] == null || d[clsTelsaFramWork.structColumnName.cData] == DBNull.Value ? "" : d[clsTelsaFramWork.structColumnName.cData].ToString(),
                                m_iOrder = Convert.ToInt32(d[clsTelsaFramWork.structColumnName.cOrder_InDotNetCode])
                            }).ToList();
                    }
                }
            }
            catch { eStatus = enumCommandInCache.eNotExist; }
            
            // Any exception, such as a null strRelationPointer, ends with eStatus set to eNotExist
            // and an empty list, and no marker row is written on that path.
            return list;           
        }

        /// <summary>
        /// Drops the whole cache table through a generated script. The log text is discarded, and
        /// only ExecuteCommand's result is returned.
        /// </summary>
        private bool DropTF_TFCache()
        {
            string strScript = clsGenerateScript.GenerateDropTableScript(c_TableName);
            string strLog = "";
            return BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strScript, ref strLog, "");
        }

        /// <summary>
        /// Runs any SQL text as it is given; SetTF_TFCache passes several INSERT statements joined
        /// by newlines in one call.
        /// </summary>
        private bool InsertIntoTF_TFCache(string strCommand, ref string strLog)
        {
            return BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strCommand, ref strLog, "");
        }

        /// <summary>
        /// Builds, but does not run, an INSERT for one row, growing the column and value lists in
        /// step so each value lines up with its column. Example: relation pointer "", result
        /// pointer "R1", TFData "" and order 2 give columns ending "InputRelationPointer,
        /// ResultPointer, TFOrder" and values ending ", NULL, 'R1', 2". On exception a line is
        /// added to the log and "" is returned.
        /// </summary>
        private string GetStringOfInsertIntoTF_TFCache(clsTFCache.clsRow r, ref string strLog)
        {
            try
            {
                string strColumn =structColumnName.cId;
                string strValue = ToSqlString(r.m_strID);

                strColumn += ", "+structColumnName.cCommand;
                strValue += ", " + "'" + r.m_strCommand.Replace("'", "''") + "'";

                strColumn += ", "+structColumnName.cInputPointer;
                strValue += ", " + ToSqlString(r.m_strInputPointer);

                strColumn += ", "+structColumnName.cInputRelationPointer;
                strValue += r.m_strInputRelationPointer.Length != 0 ? ", " + ToSqlString(r.m_strInputRelationPointer) : ", NULL";

                strColumn += ", "+structColumnName.cResultPointer;
                strValue += r.m_strResultPointer.Length != 0 ? ", " + ToSqlString(r.m_strResultPointer) : ", NULL";

                // An empty TFData is left out of the statement. GetTF_TFCache reads a NULL TFData
                // back as "".
                if (r.m_strTFData.Length != 0)
                {
                    strColumn += ", "+structColumnName.cTFData;
                    strValue += ", "+"'" + r.m_strTFData.Replace("'", "''") + "'";
                }

                strColumn += ", "+structColumnName.cTFOrder;
                strValue += ", " + r.m_iTFOrder.ToString();

                string strCommand = clsGenerateScript.GenerateInsertCommand(c_TableName, strColumn, strValue);
                return strCommand;
                
            }
            catch (Exception ex)
            {
                strLog = strLog + "exception in InsertIntoTF_TFCache(" + r.m_strID + ") : " + ex.Message + System.Environment.NewLine;
                return "";
            }            
        }

        /// <summary>
        /// Deletes every cache row for the input pointer, whatever its relation pointer or command,
        /// marker rows included.
        /// </summary>
        private bool DeleteFromTF_TFCache(string strInputPointer, ref string strLog)
        {
            try
            {
                string strScript = clsGenerateScript.GenerateDeleteCommand(c_TableName, structColumnName.cInputPointer + " = " + ToSqlString(strInputPointer));
                return BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strScript, ref strLog, "");
            }
            catch (Exception ex)
            {
                strLog = strLog + "exception in DeleteFromTF_TFCache(" + strInputPointer + " ) : " + ex.Message + System.Environment.NewLine;
                return false;
            }            
        }

        /// <summary>
        /// Passes an empty filter to GenerateDeleteCommand, where DeleteFromTF_TFCache filters by
        /// input pointer. Exceptions are logged and return false.
        /// </summary>
        public bool DeletAllInTF_TFCache(ref string strLog)
        {
            try
            {
                string strScript = clsGenerateScript.GenerateDeleteCommand(c_TableName, "");
                return BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strScript, ref strLog, "");
            }
            catch (Exception ex)
            {
                strLog = strLog + "exception in DeletAllInTF_TFCache : " + ex.Message + System.Environment.NewLine;
                return false;
            }
        }

        /// <summary>
        /// Stores the computed list for a key. The first step removes the marker and every other
        /// row for strInputPointer, across all relation pointers and commands, before the new rows
        /// go in.
        /// </summary>
        public bool SetTF_TFCache(string strInputPointer, string strRelationPointer, List<clsSharedColumnTelsaFrameWork_CacheRow> list, string strCommand)
        {
            try
            {
                this.SetUnderProcessStatus(strInputPointer, strRelationPointer, strCommand, false);
                string strLog = "";
                // An empty list is stored as one row with a NULL ResultPointer and TFOrder 0.
                // GetTF_TFCache reports that row as eExist with an empty list, not as a miss.
                if (list.Count == 0)
                {
                    clsTFCache.clsRow r = new clsTFCache.clsRow();
                    r.m_strID = BRADATEC.clsGeneralTools.CreateGuid();
                    r.m_strInputPointer = strInputPointer;
                    r.m_strInputRelationPointer = strRelationPointer;
                    r.m_strResultPointer = "";
                    r.m_strTFData = "";
                    r.m_iTFOrder = 0;
                    r.m_strCommand = strCommand;

                    string strInsertCommand = GetStringOfInsertIntoTF_TFCache(r, ref strLog);
                    InsertIntoTF_TFCache(strInsertCommand, ref strLog);
                }
                else
                {
                    string strColumn = "";
                    // Each list entry gets a fresh GUID as TF_Id and keeps its own id, data and
                    // order. The INSERTs collect in strColumn and run in a single ExecuteCommand
                    // call, so two entries give two INSERT lines in one batch.
                    for (int iLoop = 0; iLoop < list.Count; iLoop++)
                    {
                        clsTFCache.clsRow r = new clsTFCache.clsRow();                        
                        r.m_strID = BRADATEC.clsGeneralTools.CreateGuid();
                        r.m_strInputPointer = strInputPointer;
                        r.m_strInputRelationPointer = strRelationPointer;
                        r.m_strResultPointer = list[iLoop].m_strId;
                        r.m_strTFData = list[iLoop].m_strData;                        
                        r.m_iTFOrder = list[iLoop].m_iOrder;
                        r.m_strCommand = strCommand;

                        string strInsertCommand = GetStringOfInsertIntoTF_TFCache(r, ref strLog);
                        strColumn += strInsertCommand + System.Environment.NewLine;
                    }
                    InsertIntoTF_TFCache(strColumn, ref strLog);
                }
                // True means only that no exception was thrown. The results of the delete and
                // insert calls are not checked, and strLog is not passed back.
                return true;
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// With bUnderProcess true, inserts a marker row whose ResultPointer is the fixed GUID that
        /// GetTF_TFCache checks for. With false, deletes all rows for strId, and strRelationPointer
        /// and strCommand play no part. Returns false only on exception.
        /// </summary>
        private bool SetUnderProcessStatus(string strId, string strRelationPointer, string strCommand, bool bUnderProcess)
        {
            try
            {
                string strLog = "";
                if (bUnderProcess)
                {
                    clsTFCache.clsRow r = new clsTFCache.clsRow();
                    r.m_strID = BRADATEC.clsGeneralTools.CreateGuid();
                    r.m_strInputPointer = strId;
                    r.m_strInputRelationPointer = strRelationPointer;
                    r.m_strResultPointer = "0810d76a-b653-4da7-b525-95daeebb8955";
                    r.m_strTFData = "";
                    r.m_iTFOrder = 0;
                    r.m_strCommand = strCommand;

                    string strInsertCommand = GetStringOfInsertIntoTF_TFCache(r, ref strLog);
                    InsertIntoTF_TFCache(strInsertCommand, ref strLog);
                }
                else
                    DeleteFromTF_TFCache(strId, ref strLog);
                return true;
            }
            catch
            {
                return false;
            }
        }
        #endregion
    }
}
