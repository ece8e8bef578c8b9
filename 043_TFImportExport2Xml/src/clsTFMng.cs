/*
 * Wraps two objects built from the same connection string. m_DBTFMng reads the data of one row by
 * id, and m_TFMng answers queries given as lists of input entries. Each query method clears the
 * shared m_arrTFInput and adds one or two entries, each pairing an eCommandType with the caller's
 * id and a fixed identifier string. It then passes the list to MainFunc and returns the rows it
 * gives back, or a single row for the lookups. Because the list is instance state, one instance
 * must not run two queries at the same time.
 */
using System.Collections.Generic;
using ZennoLin;
using DraleDor;
namespace TFImportExport2Xml
{
    class clsTFMng
    {
        MainClass m_TFMng;
        clsTelsaFramWork m_DBTFMng;
        /// <summary>
        /// Reused by every query and cleared first, so entries from an earlier call are never sent
        /// again.
        /// </summary>
        System.Collections.ObjectModel.Collection<sTelsaFrameWorkInputs> m_arrTFInput = new System.Collections.ObjectModel.Collection<sTelsaFrameWorkInputs>();
        public clsTFMng(string strConnectionString)
        {
            m_DBTFMng = new DraleDor.clsTelsaFramWork(strConnectionString);
            m_TFMng = new MainClass(strConnectionString);
        }
        ~clsTFMng()
        {
            m_TFMng.Close();
        }

        /// <summary>
        /// Returns m_strData of the row fetched by id. Any error text left in strEx is dropped.
        /// </summary>
        public string GetData(string strId)
        {
            string strEx = "";
            DraleDor.clsTelsaFramWork.clsRow aRow = new DraleDor.clsTelsaFramWork.clsRow();
            aRow = m_DBTFMng.GetRow("TelsaFrameWork", strId, ref strEx);
            return aRow.m_strData;
        }
        public List<clsSharedColumnTelsaFrameWork_CacheRow> GetAllFKFromThisColumn(string strColumnId)
        {
            m_arrTFInput.Clear();
            m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.IsTableColumnId, strColumnId, "F140AA61-F803-404F-A88F-EFD6FED8E67F"));             // Get all fk of this column
            return m_TFMng.MainFunc(m_arrTFInput);
        }
        /// <summary>
        /// Both entries go to MainFunc in one call, so it receives the column condition and the
        /// table condition together.
        /// </summary>
        public List<clsSharedColumnTelsaFrameWork_CacheRow> GetAllFKFromThisColumnInThisTable(string strTableId, string strColumnId)
        {
            m_arrTFInput.Clear();
            m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.IsTableColumnId, strColumnId, "F140AA61-F803-404F-A88F-EFD6FED8E67F"));             // Get all fk of this column
            m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.ColumnTableId, strTableId, "5C49E033-53AE-4A9B-8751-A6709846E2F4"));           // Get all fk of this column in the table
            return m_TFMng.MainFunc(m_arrTFInput);
        }
        public List<clsSharedColumnTelsaFrameWork_CacheRow> GetAllColumnOfTable(string strTableId)
        {
            m_arrTFInput.Clear();
            m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.ColumnTableId, strTableId, "5C49E033-53AE-4A9B-8751-A6709846E2F4"));           // Get all Columns
            return m_TFMng.MainFunc(m_arrTFInput);
        }
        /// <summary>
        /// Fetches all columns of the table, then runs one separate query per column, in list
        /// order, and returns the first column whose query yields any rows. If the key column is
        /// the third, this costs four MainFunc calls. Null is returned when no column matches.
        /// </summary>
        public clsSharedColumnTelsaFrameWork_CacheRow GetIdOfPKColumnOfTable(string strTableId)
        {
            // Is PK Column ID
            List<clsSharedColumnTelsaFrameWork_CacheRow> lstColumn = GetAllColumnOfTable(strTableId);
            for (int i = 0; i < lstColumn.Count; i++)
            {
                m_arrTFInput.Clear();
                m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.IdColumnIsPk, "F0D888A4-968B-4027-BF47-8C28A93B1ABD", lstColumn[i].m_strId));             // Get all Pk columns
                List<clsSharedColumnTelsaFrameWork_CacheRow> lstPK = m_TFMng.MainFunc(m_arrTFInput);
                if (lstPK.Count != 0)
                {
                    return lstColumn[i];
                }
            }
            return null;
        }
        /// <summary>
        /// The lookup succeeds only with exactly one resulting row. No match or several matches
        /// both return null.
        /// </summary>
        public clsSharedColumnTelsaFrameWork_CacheRow GetDatabaseOfThisTable(string strTableId)
        {
            m_arrTFInput.Clear();
            m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.IsTableColumnId, strTableId, "D6D43648-C5F7-42E4-B4DD-ADD0DA5A9CC3"));
            m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.IdColumnIsPk, "4E576DF6-73B4-42E8-8CF3-E4F99C23E7F3", ""));             // Get database row
            List<clsSharedColumnTelsaFrameWork_CacheRow> lst = m_TFMng.MainFunc(m_arrTFInput);
            if (lst.Count == 1)
            {
                return lst[0];
            }
            else
            {
                return null;
            }
        }
        /// <summary>
        /// Like GetDatabaseOfThisTable, this returns a row only when exactly one matches, and null
        /// otherwise.
        /// </summary>
        public clsSharedColumnTelsaFrameWork_CacheRow GetTableIdOfThisColumn(string strColumnId)
        {
            m_arrTFInput.Clear();
            m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.IsTableColumnId, strColumnId, "5C49E033-53AE-4A9B-8751-A6709846E2F4"));
            List<clsSharedColumnTelsaFrameWork_CacheRow> lst = m_TFMng.MainFunc(m_arrTFInput);
            if (lst.Count == 1)
            {
                return lst[0];
            }
            else
            {
                return null;
            }
        }
    }
}
