/*
 * Reads one row's data by table name and id, and lists child rows under a database or table id by
 * sending a single tcGetChildRows input through MainClass.MainFunc. The three list methods reuse
 * one shared input collection, clearing it before each request so that only the current input is
 * sent.
 */
using System.Collections.Generic;
using System.Collections.ObjectModel;
using ZennoLin;

namespace DraleDor
{
    /// <summary>
    /// Wraps two ZennoLin objects on one connection string: clsTelsaFramWork for single-row
    /// reads and MainClass for child-row lookups in the metadata cache.
    /// </summary>
    class clsTFMng
    {
        MainClass m_TFMng;
        clsTelsaFramWork m_DBTFMng;
        /// <summary>
        /// Holds exactly one input per request, because each list method clears it before adding
        /// its own.
        /// </summary>
        Collection<sTelsaFrameWorkInputs> m_arrTFInput = new Collection<sTelsaFrameWorkInputs>();

        public clsTFMng(string strConnectionString)
        {
            m_DBTFMng = new clsTelsaFramWork(strConnectionString);
            m_TFMng = new MainClass(strConnectionString);
        }

        /// <summary>
        /// The finalizer closes only the MainClass instance, and it runs when the object is garbage
        /// collected.
        /// </summary>
        ~clsTFMng()
        {
            m_TFMng.Close();
        }

        public string GetData(string strTableName, string strId)
        {
            string strError = "";
            clsTelsaFramWork.clsRow TFData = new clsTelsaFramWork.clsRow();
            // strError is filled by the call and raised when set; otherwise m_strData reaches the caller.
            TFData = m_DBTFMng.GetRow(strTableName, strId, ref strError);
            // A null row also throws, even when strError is empty, which gives an exception with
            // an empty message.
            if (!string.IsNullOrEmpty(strError) || TFData == null)
                throw new System.InvalidOperationException(strError);
            return TFData.m_strData;
        }

        public List<clsSharedColumnTelsaFrameWork_CacheRow> GetAllTablesInThisDataBase(string strDatabaseId)
        {
            m_arrTFInput.Clear();
            // The three list methods differ only in the id they pass and the fixed GUID string in
            // the third argument.
            m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.tcGetChildRows, strDatabaseId, "D6D43648-C5F7-42E4-B4DD-ADD0DA5A9CC3"));
            return m_TFMng.MainFunc(m_arrTFInput, null);
        }

        public List<clsSharedColumnTelsaFrameWork_CacheRow> GetAllColumnsInThisTable(string strTableId)
        {
            m_arrTFInput.Clear();
            m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.tcGetChildRows, strTableId, "5C49E033-53AE-4A9B-8751-A6709846E2F4"));
            return m_TFMng.MainFunc(m_arrTFInput, null);
        }

        public List<clsSharedColumnTelsaFrameWork_CacheRow> GetAllFKsInThisTable(string strTableId)
        {
            m_arrTFInput.Clear();
            m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.tcGetChildRows, strTableId, "F140AA61-F803-404F-A88F-EFD6FED8E67F"));
            return m_TFMng.MainFunc(m_arrTFInput, null);
        }

    }
}
