/*
 * Finds rows that hold a given key value in a foreign-key column. Metadata queries through
 * ZennoLin.MainClass find which columns point at a column, which table owns each of them, and
 * which column is that table's primary key, and plain SQL selects then fetch the matching rows.
 * GetUsed with seven arguments returns one clsItem per referencing row, and clsDelete calls it
 * recursively. The four-argument GetUsed resolves names from ids and shows the direct references
 * in a frmShowListAndDelete dialog. SqlLiteral turns key values into SQL literals for the
 * generated statements and is also used by clsDelete.
 */
using DraleDor;
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using TFUITools.LanguageManager;
using System.Linq;
using TFImportExport2Xml;


using ZennoLin;
using System.Data;

namespace TFUITools
{
    public class clsUsed
    {
        public delegate void SelectItemHandler(string strTFId);
        public event SelectItemHandler m_eventSelectItem;

        public void RaisedSelectItemEvent(string strTFId)
        {
            if (m_eventSelectItem != null) m_eventSelectItem(strTFId);
        }

        /// <summary>
        /// Reads metadata rows by id, used here to turn database, table and column ids into names.
        /// </summary>
        DraleDor.clsTelsaFramWork m_DBTelsaFrameWork;
        /// <summary>
        /// Runs the metadata commands used by GetAllFK, GetShowColumnName and GetPKColumn, and is
        /// closed by the finalizer.
        /// </summary>
        ZennoLin.MainClass m_TelsaFramWork;

        public const string m_cDatabase_ElriRix_Id = "ae1f027d-915b-4b8e-8697-2c41b9331e27";
        public const string m_cTable_ElriRixTelsaFrameWork_Id = "6e7b3d93-2d63-46b9-9bdf-5f0220832f76";
        public const string m_cColumn_ElriRixTelsaFrameWorkId_Id = "0c9a9762-32f7-423d-8121-857e79f673e7";

        string m_strConnectionString = "";
        public clsUsed(string strConnectionString)
        {
            m_strConnectionString = strConnectionString;
            m_DBTelsaFrameWork = new DraleDor.clsTelsaFramWork(strConnectionString);
            m_TelsaFramWork = new ZennoLin.MainClass(strConnectionString);
        }

        /// <summary>
        /// Closes the metadata connection only when the garbage collector finalizes the object, so
        /// the connection stays open for the object's whole lifetime.
        /// </summary>
        ~clsUsed()
        {
            if (m_TelsaFramWork != null)
                m_TelsaFramWork.Close();
        }

        /// <summary>
        /// Resolves the three ids to names and collects only the direct references, not their own
        /// references. It then shows them modally in the dialog opened with true as its first
        /// argument and relays item selections through this class's event.
        /// </summary>
        public void GetUsed(string strDatabaseId, string strTableId, string strColumnId, string strValue)
        {
            string strOutput = "";
            DraleDor.clsTelsaFramWork.clsRow r1 = new DraleDor.clsTelsaFramWork.clsRow();
            r1 = m_DBTelsaFrameWork.GetRow("TelsaFrameWork", strDatabaseId, ref strOutput);

            DraleDor.clsTelsaFramWork.clsRow r2 = new DraleDor.clsTelsaFramWork.clsRow();
            r2 = m_DBTelsaFrameWork.GetRow("TelsaFrameWork", strTableId, ref strOutput);

            DraleDor.clsTelsaFramWork.clsRow r3 = new DraleDor.clsTelsaFramWork.clsRow();
            r3 = m_DBTelsaFrameWork.GetRow("TelsaFrameWork", strColumnId, ref strOutput);

            System.Collections.ObjectModel.Collection<clsUsed.clsItem> arrUsed = new System.Collections.ObjectModel.Collection<clsUsed.clsItem>();
            arrUsed = GetUsed(r1.m_strData, strDatabaseId, r2.m_strData, strTableId, r3.m_strData, strColumnId, strValue);

            frmShowListAndDelete f = new frmShowListAndDelete(true, m_strConnectionString);
            f.m_eventSelectItem += new frmShowListAndDelete.SelectItemHandler(f_m_eventSelectItem);

            f.InitArray(arrUsed);
            f.ShowDialog();
        }

        public void f_m_eventSelectItem(string strTFId)
        {
            RaisedSelectItemEvent(strTFId);
        }

        /// <summary>
        /// Returns the rows whose foreign-key columns hold strValue, one item per row; an empty
        /// collection means nothing references the value.
        /// </summary>
        public System.Collections.ObjectModel.Collection<clsUsed.clsItem> GetUsed(string strDatabaseName, string strDatabaseId, string strTableName, string strTableId,
            string strColumnName, string strColumnId, string strValue)
        {
            System.Collections.ObjectModel.Collection<clsUsed.clsItem> arrItem = new System.Collections.ObjectModel.Collection<clsUsed.clsItem>();
            string strShowColumnName = GetShowColumnName(strDatabaseName, strTableName, strColumnName, strColumnId);

            GetAllFK(ref arrItem, strDatabaseId, strDatabaseName, strTableName, strColumnId, strColumnName, strValue);
            return arrItem;
        }

        /// <summary>
        /// For every column linked to strColumnId by the first metadata query, a second query finds
        /// the owning table, and columns for which it returns nothing are skipped. The owning table
        /// is then searched in the same database for rows whose FK column equals strValue. Each
        /// matching row becomes an item keyed by that table's primary key.
        /// </summary>
        void GetAllFK(ref System.Collections.ObjectModel.Collection<clsUsed.clsItem> arrUse, string strDatabaseId, string strDatabaseName,
            string strTableName, string strColumnId, string strColumnName, string strValue)
        {
            System.Collections.ObjectModel.Collection<ZennoLin.sTelsaFrameWorkInputs> arrInput = new System.Collections.ObjectModel.Collection<ZennoLin.sTelsaFrameWorkInputs>();
            arrInput.Add(new ZennoLin.sTelsaFrameWorkInputs((ZennoLin.eCommandType)16, strColumnId, "F140AA61-F803-404F-A88F-EFD6FED8E67F"));
            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> arrFKFrom = m_TelsaFramWork.MainFunc(arrInput);
            for (int i = 0; i < arrFKFrom.Count; i++)
            {
                arrInput.Clear();
                arrInput.Add(new ZennoLin.sTelsaFrameWorkInputs((ZennoLin.eCommandType)16, arrFKFrom[i].m_strId, "5C49E033-53AE-4A9B-8751-A6709846E2F4"));
                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> arrFKTo = m_TelsaFramWork.MainFunc(arrInput);
                if (arrFKTo.Count != 0)
                {
                    string strFKColumnId = arrFKFrom[i].m_strId;
                    string strFKColumnName = arrFKFrom[i].m_strData;

                    string strTableIdTo = arrFKTo[0].m_strId;
                    string strTableNameTo = arrFKTo[0].m_strData;

                    System.Data.DataTable dt = new System.Data.DataTable();
                    // A null table means the select returned no table, so this FK column adds no
                    // items.
                    dt = CheckInTable(strDatabaseName, strTableNameTo, strFKColumnName, strValue);
                    if (dt != null)
                    {
                        string strShowColumnName = GetShowColumnName(strDatabaseName, strTableNameTo, strFKColumnName, strFKColumnId);
                        // Read once per FK column from the referenced table, so every item coming
                        // from this column shares the same display value.
                        string strShowColumnVAlue = GetShowColumnValue(strDatabaseName, strTableName, strColumnName, strShowColumnName, strValue);

                        for (int s = 0; s < dt.Rows.Count; s++)
                        {
                            string strPKColumnName = "";
                            string strPKColumnId = "";
                            // Receives the PK column of the referencing table and stays empty when
                            // none is found.
                            GetPKColumn(strTableIdTo, ref strPKColumnName, ref strPKColumnId);
                            // The PK value becomes the key for the next level in clsDelete, and
                            // strValue is kept as the FK value that points back at the parent.
                            arrUse.Add(new clsUsed.clsItem(strDatabaseName, strDatabaseId, strTableNameTo, strTableIdTo,
                                        strPKColumnName, strPKColumnId, GetPKValue(dt.Rows[s], strPKColumnName, strValue),
                                        strFKColumnName, strFKColumnId, strShowColumnVAlue, strValue));
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Falls back to strValue when no display column name is given.
        /// </summary>
        string GetShowColumnData(System.Data.DataRow r, string strShowColumnName, string strValue)
        {
            return strShowColumnName.Length == 0 ? strValue : r[strShowColumnName].ToString();
        }

        /// <summary>
        /// Returns the display column of the first row whose key column matches strPKValue, or an
        /// empty string when the query gives no table or no rows.
        /// </summary>
        string GetShowColumnValue(string strDatabaseName, string strTableName, string strColumnPKName, string strColumnShowName, string strPKValue)
        {
            string strScript = "select " + strColumnShowName + " from " + strTableName + " where " + strColumnPKName + " = " + SqlLiteral(strPKValue);

            System.Data.DataTable dt = new System.Data.DataTable();
            string strOutput = "";
            BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, strScript, ref dt, ref strOutput, strDatabaseName);
            if (dt == null)
            {
                return "";
            }
            else
            {
                if (dt.Rows.Count == 0)
                {
                    return "";
                }
                else
                {
                    return dt.Rows[0][strColumnShowName].ToString();
                }
            }
        }
        /// <summary>
        /// Asks the metadata layer for a column related to strColumnId and returns the data of the
        /// first result; no result, or any exception, gives an empty string.
        /// </summary>
        string GetShowColumnName(string strDatabaseName, string strTableName, string strColumnName, string strColumnId)
        {
            string strOutput = "";
            try
            {
                System.Collections.ObjectModel.Collection<ZennoLin.sTelsaFrameWorkInputs> arrInput = new System.Collections.ObjectModel.Collection<ZennoLin.sTelsaFrameWorkInputs>();
                arrInput.Add(new ZennoLin.sTelsaFrameWorkInputs((ZennoLin.eCommandType)17, strColumnId, "50fb95ae-eacb-48ff-a853-d21134229f2c"));
                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> arr1 = m_TelsaFramWork.MainFunc(arrInput);

                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> arr = arr1.ToList();
                if (arr.Count != 0)
                {
                    strOutput = arr[0].m_strData;
                }
            }
            catch
            {
                strOutput = "";
            }
            return strOutput;
        }

        /// <summary>
        /// Keeps the quoting style of the parent value: with strValue "'A7'" and a PK of 42 it
        /// returns "'42'", and with strValue "7" it returns "42".
        /// </summary>
        string GetPKValue(System.Data.DataRow r, string strPKColumn, string strValue)
        {
            return strValue.StartsWith("'") ? "'" + r[strPKColumn].ToString() + "'"
                : r[strPKColumn].ToString();
        }

        /// <summary>
        /// Returns the first table of the select, or null when the data set has no tables, because
        /// indexing Tables[0] then throws and the exception is caught here.
        /// </summary>
        System.Data.DataTable CheckInTable(string strDatabaseName, string strTableName, string strColumnName, string strValue)
        {
            string strOutput = "";
            System.Data.DataSet ds = new System.Data.DataSet();
            string strScript = "select * from " + strTableName + " where " + strColumnName + "=" + SqlLiteral(strValue);
            BRADATEC.clsGeneralTools.FillDataSet(m_strConnectionString, strScript, ref ds, ref strOutput, strDatabaseName);
            try
            {
                return ds.Tables[0];
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// Leaves values that already look like SQL literals unchanged and quotes everything else.
        /// "'O''Brien'" and "N'x'" pass through because all their inner quotes are doubled. "12.5"
        /// and "1e3" pass because they parse as invariant-culture numbers. "it's" becomes
        /// "'it''s'", and an empty string becomes "''".
        /// </summary>
        internal static string SqlLiteral(string strValue)
        {
            // Drops only the N prefix for the check, and the returned value keeps it.
            string strBody = strValue.StartsWith("N'") ? strValue.Substring(1) : strValue;
            // Removing every doubled quote must leave no single quote inside, otherwise the value
            // is quoted again; for example, "'a'b'" becomes "'''a''b'''".
            if (strBody.Length >= 2 && strBody.StartsWith("'") && strBody.EndsWith("'")
                && strBody.Substring(1, strBody.Length - 2).Replace("''", "").IndexOf('\'') < 0)
                return strValue;
            decimal d;
            if (decimal.TryParse(strValue, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, out d))
                return strValue;
            return "'" + strValue.Replace("'", "''") + "'";
        }

        /// <summary>
        /// Lists the table's columns with one metadata query and tests each of them with another. A
        /// column whose test returns exactly one row is taken as the PK. If several columns
        /// qualify, the last one wins, and if none does, the ref arguments keep their incoming
        /// values.
        /// </summary>
        void GetPKColumn(string strTableId, ref string strPKColumnName, ref string strPKColumnId)
        {
            System.Collections.ObjectModel.Collection<ZennoLin.sTelsaFrameWorkInputs> arrInput = new System.Collections.ObjectModel.Collection<ZennoLin.sTelsaFrameWorkInputs>();
            arrInput.Add(new ZennoLin.sTelsaFrameWorkInputs((ZennoLin.eCommandType)17, strTableId, "5C49E033-53AE-4A9B-8751-A6709846E2F4"));
            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> arrTableColumn = m_TelsaFramWork.MainFunc(arrInput);
            for (int i = 0; i < arrTableColumn.Count(); i++)
            {
                arrInput.Clear();
                arrInput.Add(new ZennoLin.sTelsaFrameWorkInputs((ZennoLin.eCommandType)11, "F0D888A4-968B-4027-BF47-8C28A93B1ABD", arrTableColumn[i].m_strId));
                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> arrColPK = m_TelsaFramWork.MainFunc(arrInput);
                if (arrColPK.Count == 1)
                {
                    strPKColumnId = arrTableColumn[i].m_strId;
                    strPKColumnName = arrTableColumn[i].m_strData;
                }
            }
        }

        /// <summary>
        /// One row found by the search: its database, table and PK column with the row's key value,
        /// plus the FK column that points at the parent and the parent's value.
        /// m_strFKColumnShowName receives the display value read in GetAllFK. The root entry built
        /// by clsDelete leaves the four FK fields empty.
        /// </summary>
        public class clsItem
        {
            public string m_strDatabaseName;
            public string m_strDatabaseId;
            public string m_strTableName;
            public string m_strTableId;
            public string m_strColumnName;
            public string m_strColumnId;
            public string m_strPKValue;
            public string m_strFKColumnName;
            public string m_strFKColumnId;
            public string m_strFKColumnShowName;
            public string m_strFKValue;

            public clsItem()
            {
            }
            public clsItem(string strDatabaseName, string strDatabaseId, string strTableName, string strTableId,
                string strColumnName, string strColumnId, string strPKValue, string strFKColumnName, string strFKColumnId,
                string strFKColumnShowNme, string strFKValue)
            {
                m_strDatabaseName = strDatabaseName;
                m_strDatabaseId = strDatabaseId;
                m_strTableName = strTableName;
                m_strTableId = strTableId;
                m_strColumnName = strColumnName;
                m_strColumnId = strColumnId;
                m_strPKValue = strPKValue;
                m_strFKColumnName = strFKColumnName;
                m_strFKColumnId = strFKColumnId;
                m_strFKColumnShowName = strFKColumnShowNme;
                m_strFKValue = strFKValue;
            }
        }
    }
}
