/*
 * Reads and writes rows of the TelsaFrameWork table, or of any table with the same columns when a
 * name is passed, through SQL text run by the BRADATEC helpers on m_strConnectionString. Inserts
 * write only the non-empty text fields, and deletes remove a row's MasterPointer children first.
 * Each Update method rewrites one column, chosen by TF_Id. clsSharedColumnTelsaFrameWork_CacheRow
 * is the id, data and order shape produced both by QueryToListInTelsaFrameWork and by the cache
 * class, and clsListComparer compares it by id. CheckUser is a separate lookup against
 * [dbo].[User].
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using BRADATEC;

namespace DraleDor
{
    /// <summary>
    /// Minimal row shape of id, data and order. It is shared between query results from this table
    /// and from the cache table, whose select aliases its columns to these names.
    /// </summary>
    public class clsSharedColumnTelsaFrameWork_CacheRow
    {
        public string m_strId;
        public string m_strData;
        public int m_iOrder;
    }
    /// <summary>
    /// Treats two cache rows as equal when their ids are equal, ignoring data and order, for use
    /// with LINQ set operations or hash collections. A null argument throws NullReferenceException,
    /// and so does hashing a row whose m_strId is null.
    /// </summary>
    public class clsListComparer : IEqualityComparer<clsSharedColumnTelsaFrameWork_CacheRow>
    {

        #region IEqualityComparer<TfCacheRow> Members

        public bool Equals(clsSharedColumnTelsaFrameWork_CacheRow x, clsSharedColumnTelsaFrameWork_CacheRow y)
        {
            return x.m_strId == y.m_strId;
        }

        public int GetHashCode(clsSharedColumnTelsaFrameWork_CacheRow obj)
        {
            return obj.m_strId.GetHashCode();
        }

        #endregion
    }

    #region "CLASS( Tilesa Database ) - clsTelsaFramWork"
    public class clsTelsaFramWork : clsServerSMO
    {
        #region "Struct"
        /// <summary>
        /// In-memory form of one TelsaFrameWork row. MasterPointer holds the TF_Id of the parent
        /// row, which DeleteFromTelsaFrameWork relies on, and empty strings stand for unset values.
        /// </summary>
        public class clsRow
        {
            public string m_strID;
            public string m_strData;
            public string m_strMasterPointer;
            public string m_strPropertyPointer;
            public string m_strMainPointer;
            public int m_iOrder;
            public bool m_bNoActive;
            public bool m_bIsRealObject;
            public string m_strDate;
            /// <summary>
            /// m_strDate is not set here and stays null; InsertIntoTelsaFrameWork still writes it
            /// as '' because ToSqlString treats null as empty.
            /// </summary>
            public clsRow()
            {
                m_strID = "";
                m_strData = "";
                m_strMasterPointer = "";
                m_strPropertyPointer = "";
                m_strMainPointer = "";
                m_iOrder = 0;
                m_bNoActive = false;
                m_bIsRealObject = false;
                m_strData = "";
            }
            public clsRow(string strID, string strData, string strMasterPointer, string strProperyPointer, string strMainPointer, int iOrder, bool bNoActive,bool bIsRealObject, string strDate)
            {
                m_strID = strID;
                m_strData = strData;
                m_strMasterPointer = strMasterPointer;
                m_strPropertyPointer = strProperyPointer;
                m_strMainPointer = strMainPointer;
                m_iOrder = iOrder;
                m_bNoActive = bNoActive;
                m_bIsRealObject = bIsRealObject;
                m_strDate = strDate;
            }
            /// <summary>
            /// Reads columns by literal names that match structColumnName, mapping DBNull to "", 0
            /// or false. Order and the two flags are parsed from text, so a flag whose text is not
            /// True or False makes Convert.ToBoolean throw FormatException. A missing column throws
            /// ArgumentException from the DataRow indexer.
            /// </summary>
            public clsRow(DataRow r)
            {
                m_strID = r["TF_Id"].ToString();

                if (r["Data"] == System.DBNull.Value)
                    m_strData = "";
                else
                    m_strData = r["Data"].ToString();

                if (r["MasterPointer"] == System.DBNull.Value)
                    m_strMasterPointer = "";
                else
                    m_strMasterPointer = r["MasterPointer"].ToString();

                if (r["PropertyPointer"] == System.DBNull.Value)
                    m_strPropertyPointer = "";
                else
                    m_strPropertyPointer = r["PropertyPointer"].ToString();

                if (r["MainPointer"] == System.DBNull.Value)
                    m_strMainPointer = "";
                else
                    m_strMainPointer = r["MainPointer"].ToString();

                if (r["Order"] == System.DBNull.Value)
                    m_iOrder = 0;
                else
                    m_iOrder = Convert.ToInt32(r["Order"].ToString());

                if (r["NoActive"] == System.DBNull.Value)
                    m_bNoActive = false;
                else
                    m_bNoActive = Convert.ToBoolean(r["NoActive"].ToString());

                if (r["IsRealObject"] == System.DBNull.Value)
                    m_bIsRealObject = false;
                else
                    m_bIsRealObject = Convert.ToBoolean(r["IsRealObject"].ToString());

                if (r["Date"] == System.DBNull.Value)
                    m_strDate = "";
                else
                    m_strDate = r["Date"].ToString();
            }
            /// <summary>
            /// Sets every field in one call, taking the same parameters in the same order as the
            /// full constructor.
            /// </summary>
            public void Fill(string strID, string strData, string strMasterPointer, string strProperyPointer, string strMainPointer, int iOrder, bool bNoActive, bool bIsRealObject,string strDate)
            {
                m_strID = strID;
                m_strData = strData;
                m_strMasterPointer = strMasterPointer;
                m_strPropertyPointer = strProperyPointer;
                m_strMainPointer = strMainPointer;
                m_iOrder = iOrder;
                m_bNoActive = bNoActive;
                m_strDate = strDate;
                m_bIsRealObject = bIsRealObject;
            }
        }
        /// <summary>
        /// Order is a reserved word in T-SQL, so scripts use the bracketed cOrder_InSqlScript while
        /// DataRow lookups use the plain cOrder_InDotNetCode.
        /// </summary>
        public struct structColumnName
        {
            public const string cId = "TF_Id";
            public const string cData = "Data";
            public const string cMasterPointer = "MasterPointer";
            public const string cPropertyPointer = "PropertyPointer";
            public const string cMainPointer = "MainPointer";
            public const string cOrder_InSqlScript = "[Order]";
            public const string cOrder_InDotNetCode = "Order";
            public const string cNoActive = "NoActive";
            public const string cDate = "Date";
            public const string cIsRealObject = "IsRealObject";
        }
        #endregion
        /// <summary>
        /// Default table for the single-argument GetRow; every other method takes the table name
        /// from its caller.
        /// </summary>
        public const string c_TableName = "TelsaFrameWork";
       
        public clsTelsaFramWork(string strConnectionString) : base(strConnectionString) 
        {
        }

        /// <summary>
        /// Same quoting helper as in clsTFCache: it doubles single quotes and treats null as empty.
        /// </summary>
        private static string ToSqlString(string strValue)
        {
            return "'" + (strValue ?? "").Replace("'", "''") + "'";
        }

        /// <summary>
        /// Reads from the default TelsaFrameWork table.
        /// </summary>
        public clsTelsaFramWork.clsRow GetRow(string strID, ref string strLog)
        {
            return GetRow(c_TableName, strID, ref strLog);
        }
        /// <summary>
        /// Looks up one row by TF_Id in the named table. No match, several matches or an exception
        /// all return a blank clsRow, and an exception's message is appended to strLog.
        /// </summary>
        public clsTelsaFramWork.clsRow GetRow(string strTableName, string strID, ref string strLog)
        {
            clsTelsaFramWork.clsRow blankRow;
            try
            {
                DataSet ds = new DataSet();
                string strSelect = clsGenerateScript.GenerateSelectCommand(strTableName, "*", "TF_Id=" + ToSqlString(strID));
                BRADATEC.clsGeneralTools.FillDataSet(m_strConnectionString, strSelect, ref ds, ref strLog, "");
                if (ds.Tables[0].Rows.Count == 1)
                    return new clsTelsaFramWork.clsRow(ds.Tables[0].Rows[0]);
                else
                    return new clsTelsaFramWork.clsRow();
            }
            catch (Exception ex)
            {
                strLog = strLog + "exception in GetRow : " + ex.Message;
                blankRow = new clsTelsaFramWork.clsRow();
            }
            return blankRow;
        }

        /// <summary>
        /// Drops the named table through a generated script; the log is discarded.
        /// </summary>
        public bool DropTelsaFrameWork(string strTableName)
        {
            string strScript = clsGenerateScript.GenerateDropTableScript(strTableName);
            string strLog = "";
            return BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strScript, ref strLog, "");
        }

        /// <summary>
        /// Builds and runs one INSERT. Data and the three pointers are added only when non-empty,
        /// so otherwise their columns are left out of the statement. Order, the two flags and Date
        /// are always written, with the flags as 1 or 0. Example: id "A", Data "x'y", order 3,
        /// NoActive true and empty pointers and date give columns "TF_Id, Data, [Order], NoActive,
        /// IsRealObject, Date" and values "'A', 'x''y', 3, 1, 0, ''".
        /// </summary>
        public bool InsertIntoTelsaFrameWork(string strTableName, clsTelsaFramWork.clsRow r, ref string strLog)
        {
            try
            {
                string strColumn = "TF_Id";
                string strValue = ToSqlString(r.m_strID);
                if (r.m_strData.Length != 0)
                {
                    strColumn += ", Data";
                    strValue += ", " + "'" + r.m_strData.Replace("'","''") + "'";
                }
                if (r.m_strMasterPointer.Length != 0)
                {
                    strColumn += ", MasterPointer";
                    strValue += ", " + ToSqlString(r.m_strMasterPointer);
                }
                if (r.m_strPropertyPointer.Length != 0)
                {
                    strColumn += ", PropertyPointer";
                    strValue += ", " + ToSqlString(r.m_strPropertyPointer);
                }
                if (r.m_strMainPointer.Length != 0)
                {
                    strColumn += ", MainPointer";
                    strValue += ", " + ToSqlString(r.m_strMainPointer);
                }
                strColumn += ", [Order]";
                strValue += ", " + r.m_iOrder;

                strColumn += ", NoActive";
                if (r.m_bNoActive)
                    strValue += ", 1";
                else
                    strValue += ", 0";

                strColumn += ", IsRealObject";
                if (r.m_bIsRealObject)
                    strValue += ", 1";
                else
                    strValue += ", 0";

                strColumn += ", Date";
                strValue += ", " + ToSqlString(r.m_strDate);
                string strCommand = clsGenerateScript.GenerateInsertCommand(strTableName, strColumn, strValue);
                return BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strCommand, ref strLog, "");
            }
            catch (Exception ex)
            {
                strLog = strLog + "exception in InsertIntoTelsaFrameWork(" + r.m_strID + ") : " + ex.Message + System.Environment.NewLine;
                return false;
            }            
        }

        /// <summary>
        /// Deletes a row after first deleting every row whose MasterPointer names it, recursing
        /// depth first so grandchildren go before children. Only the final delete decides the
        /// return value, since child results are ignored, and the log gets one Delete line per row
        /// removed. A row whose MasterPointer chain leads back to itself recurses until the stack
        /// overflows.
        /// </summary>
        public bool DeleteFromTelsaFrameWork(string strTableName, string strID, ref string strLog)
        {
            try
            {
                DataSet ds = new DataSet();
                string strScriptMaster = clsGenerateScript.GenerateSelectCommand(strTableName, "*", "MasterPointer = " + ToSqlString(strID));
                BRADATEC.clsGeneralTools.FillDataSet(m_strConnectionString, strScriptMaster, ref ds, ref strLog, "");
                // The children are all selected before any delete runs, so this list stays fixed
                // while deeper calls remove rows.
                for (int iLoop = 0; iLoop < ds.Tables[0].Rows.Count; iLoop++)
                    DeleteFromTelsaFrameWork(strTableName, ds.Tables[0].Rows[iLoop]["TF_Id"].ToString(), ref strLog);


                string strScript = "";
                bool bOK;


                strScript = clsGenerateScript.GenerateDeleteCommand(strTableName, "TF_Id = " + ToSqlString(strID));
                bOK = BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strScript, ref strLog, "");
                if (bOK)
                    strLog = strLog + "Delete " + strID + "." + System.Environment.NewLine;

                return bOK;
            }
            catch (Exception ex)
            {
                strLog = strLog + "exception in DeleteFromTelsaFrameWork(" + strID + " ) : " + ex.Message + System.Environment.NewLine;
                return false;
            }            
        }

        /// <summary>
        /// Rewrites only the Data column of the row with r.m_strID, escaping quotes inline; an
        /// empty m_strData is written as '' rather than NULL.
        /// </summary>
        public bool UpdateDataTelsaFrameWork(string strTableName, clsTelsaFramWork.clsRow r, ref string strLog)
        {
            try
            {
                string strData = r.m_strData;
                strData = strData.Replace("'", "''");
                string strScript = clsGenerateScript.GenerateUpdateCommand(strTableName, "Data", "'" + strData + "'", "TF_Id = " + ToSqlString(r.m_strID));
                return BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strScript, ref strLog, "");
            }
            catch (Exception ex)
            {
                strLog = strLog + "exception in update data TelsaFrameWork(" + r.m_strID + " : " + r.m_strData + ") : " + ex.Message + System.Environment.NewLine;
                return false;
            }            
        }

        /// <summary>
        /// Rewrites only Date; ToSqlString turns a null m_strDate into ''.
        /// </summary>
        public bool UpdateDateTelsaFrameWork(string strTableName, clsTelsaFramWork.clsRow r, ref string strLog)
        {
            try
            {
                string strScript = clsGenerateScript.GenerateUpdateCommand(strTableName, "Date", ToSqlString(r.m_strDate), "TF_Id = " + ToSqlString(r.m_strID));
                return BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strScript, ref strLog, "");
            }
            catch (Exception ex)
            {
                strLog = strLog + "exception in update data TelsaFrameWork(" + r.m_strID + " : " + r.m_strData + ") : " + ex.Message + System.Environment.NewLine;
                return false;
            }
        }

        /// <summary>
        /// Rewrites only NoActive, as 1 or 0.
        /// </summary>
        public bool UpdatenoActiveTelsaFrameWork(string strTableName, clsTelsaFramWork.clsRow r, ref string strLog)
        {
            try
            {
                string strScript = clsGenerateScript.GenerateUpdateCommand(strTableName, "NoActive", r.m_bNoActive ? "1" : "0", "TF_Id = " + ToSqlString(r.m_strID));
                return BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strScript, ref strLog, "");
            }
            catch (Exception ex)
            {
                strLog = strLog + "exception in update noActive TelsaFrameWork(" + r.m_strID + ") : " + ex.Message + System.Environment.NewLine;
                return false;
            }
        }

        /// <summary>
        /// Rewrites only IsRealObject, as 1 or 0.
        /// </summary>
        public bool UpdateIsRealObjectlsaFrameWork(string strTableName, clsTelsaFramWork.clsRow r, ref string strLog)
        {
            try
            {
                string strScript = clsGenerateScript.GenerateUpdateCommand(strTableName, "IsRealObject", r.m_bIsRealObject ? "1" : "0", "TF_Id = " + ToSqlString(r.m_strID));
                return BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strScript, ref strLog, "");
            }
            catch (Exception ex)
            {
                strLog = strLog + "exception in update noActive TelsaFrameWork(" + r.m_strID + ") : " + ex.Message + System.Environment.NewLine;
                return false;
            }
        }

        /// <summary>
        /// Rewrites only [Order], writing the int unquoted.
        /// </summary>
        public bool UpdateOrderTelsaFrameWork(string strTableName, clsTelsaFramWork.clsRow r, ref string strLog)
        {
            try
            {
                string strScript = clsGenerateScript.GenerateUpdateCommand(strTableName, "[Order]", r.m_iOrder.ToString(), "TF_Id = " + ToSqlString(r.m_strID));
                return BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strScript, ref strLog, "");
            }
            catch (Exception ex)
            {
                strLog = strLog + "exception in update Order TelsaFrameWork(" + r.m_strID + " : " + r.m_strData + ") : " + ex.Message + System.Environment.NewLine;
                return false;
            }            
        }

        /// <summary>
        /// Rewrites only MasterPointer. An empty value is stored as '' rather than the NULL an
        /// insert leaves, and clsRow reads both back as "". Changing it moves the row under another
        /// parent for DeleteFromTelsaFrameWork's cascade.
        /// </summary>
        public bool UpdateMasterPointerTelsaFrameWork(string strTableName, clsTelsaFramWork.clsRow r, ref string strLog)
        {
            try
            {
                string strScript = clsGenerateScript.GenerateUpdateCommand(strTableName, "MasterPointer", ToSqlString(r.m_strMasterPointer), "TF_Id = " + ToSqlString(r.m_strID));
                return BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strScript, ref strLog, "");
            }
            catch (Exception ex)
            {
                strLog = strLog + "exception in update master TelsaFrameWork(" + r.m_strID + " : " + r.m_strData + ") : " + ex.Message + System.Environment.NewLine;
                return false;
            }           
        }

        /// <summary>
        /// Rewrites only MainPointer, with the same '' handling as MasterPointer.
        /// </summary>
        public bool UpdateMainPointerTelsaFrameWork(string strTableName, clsTelsaFramWork.clsRow r, ref string strLog)
        {
            try
            {
                string strScript = clsGenerateScript.GenerateUpdateCommand(strTableName, "MainPointer", ToSqlString(r.m_strMainPointer), "TF_Id = " + ToSqlString(r.m_strID));
                return BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strScript, ref strLog, "");
            }
            catch (Exception ex)
            {
                strLog = strLog + "exception in update data TelsaFrameWork(" + r.m_strID + " : " + r.m_strData + ") : " + ex.Message + System.Environment.NewLine;
                return false;
            }
        }

        /// <summary>
        /// Rewrites only PropertyPointer, with the same '' handling as MasterPointer.
        /// </summary>
        public bool UpdatePropertyPointerTelsaFrameWork(string strTableName, clsTelsaFramWork.clsRow r, ref string strLog)
        {
            try
            {
                string strScript = clsGenerateScript.GenerateUpdateCommand(strTableName, "PropertyPointer", ToSqlString(r.m_strPropertyPointer), "TF_Id = " + ToSqlString(r.m_strID));
                return BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strScript, ref strLog, "");
            }
            catch (Exception ex)
            {
                strLog = strLog + "exception in update master TelsaFrameWork(" + r.m_strID + " : " + r.m_strData + ") : " + ex.Message + System.Environment.NewLine;
                return false;
            }
        }

        /// <summary>
        /// Runs SQL written by the caller and maps each row to the shared shape. The result must
        /// contain TF_Id, Data and Order columns, or the DataRow indexer throws ArgumentException,
        /// which is not caught here. NULL Data and Order become "" and 0, and the log is discarded.
        /// </summary>
        public List<clsSharedColumnTelsaFrameWork_CacheRow> QueryToListInTelsaFrameWork(string strSelect)
        {
            List<clsSharedColumnTelsaFrameWork_CacheRow> list = new List<clsSharedColumnTelsaFrameWork_CacheRow>();
            DataTable dt = new DataTable();
            string strLog = "";
            BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, strSelect, ref dt, ref strLog, "");
            list =
                dt.Rows.OfType<DataRow>()
                .Select(d => new clsSharedColumnTelsaFrameWork_CacheRow
                {
                    m_strId = d["TF_Id"].ToString(),
                    m_strData = d["Data"] == System.DBNull.Value ? "" : d["Data"].ToString(),
                    m_iOrder = d["Order"] == System.DBNull.Value ? 0 : Convert.ToInt32(d["Order"].ToString())
                }).ToList();                
            return list;
        }
        // Check User
        public bool CheckUser(int iUserID, string strPass, ref bool bFind, ref string strLog)
        {
            // Looks for a [dbo].[User] row with this Id and password. The id is an int, so it goes
            // in unquoted, and an empty password matches only a NULL Password.
            DataSet ds = new DataSet();
            string sqlCommand =  "SELECT [Id]" +",[NickName]" +",[Password]" +",[iLevel]"+ 
                                " FROM "+ 
                                "   [dbo].[User]"+
                                " WHERE "+
                                "   [Id] = " + iUserID;
            if(strPass.Length == 0)
                sqlCommand += " and [Password]  Is NULL"; 
            else
                sqlCommand += " and [Password] = '" + strPass.Replace("'", "''") + "'"; 

            BRADATEC.clsGeneralTools.FillDataSet(m_strConnectionString, sqlCommand, ref ds, ref strLog, "");
            try
            {
                // bFind is true when at least one row matches. Both the normal path and the catch
                // return true, so the outcome is carried by bFind alone, and on exception bFind
                // keeps the value the caller passed in.
                if (ds.Tables[0].Rows.Count == 0)
                    bFind = false;
                else
                    bFind = true;
                return true;
            }
            catch (Exception ex)
            { 
                strLog = strLog + "exception in check user : " +  ex.Message;
                return true;
            }
        }
    }
    #endregion
   
}
